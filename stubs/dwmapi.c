/* Stand-in for Windows' dwmapi.dll (Desktop Window Manager): composition is on, and extending
   the frame into the client area succeeds. Nothing is drawn as glass. */

int DwmIsCompositionEnabled(int *enabled)
{
    *enabled = 1;
    return 0; /* S_OK */
}

int DwmExtendFrameIntoClientArea(void *hwnd, const void *margins)
{
    return 0; /* S_OK */
}
