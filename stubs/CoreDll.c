/* Stand-in for CoreDll, the system library of Windows CE (the Pocket PC's operating system).
   Built into libCoreDll.so beside the exe. SystemParametersInfo answers 0: this machine is
   not a Pocket PC, so GetPlatform reports Unknown. */
int SystemParametersInfo(int uiAction, int uiParam, char *pvParam, int fWinIni)
{
    return 0;
}
