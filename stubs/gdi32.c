/* Stand-in for Windows' gdi32.dll DeleteObject. JumpPad hands it a window handle, which is no
   GDI object, so it answers FALSE as Windows does. */

int DeleteObject(void *object)
{
    return 0;
}
