/*
 * Stand-in for the handheld's coredll.dll (Windows CE core library), built as libcoredll.so beside
 * LorreTro.exe, where Mono looks for [DllImport("coredll.dll")]. It holds the two functions that the
 * program's jobs reach: there is no OEM text here, and the alarm sounds are not played.
 */

/* DbFunc.GetOEMInfo / GetPlatform: 0 means the value is not given, so the caller keeps its default. */
int SystemParametersInfo(int uiAction, int uiParam, char *pvParam, int fWinIni)
{
    return 0;
}

/* Global.PlayAlarm: reports success without playing anything. */
int PlaySound(const char *szSound, void *hModule, int flags)
{
    return 1;
}
