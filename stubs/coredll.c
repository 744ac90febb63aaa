/*
 * Stand-in for coredll.dll of Windows CE, which is not to be had here. The Options screen
 * (frmGridView) calls its SipShowIM to show or hide the device's on-screen keyboard; this
 * machine has no such keyboard, so the call changes nothing and reports success.
 */
int SipShowIM(int dwFlag)
{
    (void)dwFlag;
    return 1;
}
