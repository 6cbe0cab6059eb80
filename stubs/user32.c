/* Stand-in for the Windows DLL user32, which Mono loads as libuser32.so. It holds the one
   function the program calls, SystemParametersInfo, and keeps the one setting the program
   uses: the "screen saver running" flag (SPI_SCREENSAVERRUNNING). */
#define SPI_SCREENSAVERRUNNING 97

static int screen_saver_running;

int SystemParametersInfo(unsigned int uAction, unsigned int uParam, int *pvParam, unsigned int fuWinIni)
{
	if (uAction != SPI_SCREENSAVERRUNNING)
		return 0;
	if (pvParam)
		*pvParam = screen_saver_running;
	screen_saver_running = uParam != 0;
	return 1;
}
