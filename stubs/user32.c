/*
 * Stand-in for the one function of Windows' user32.dll that NorraRa calls: HideCaret.
 * Windows DLLs are not to be had under Mono on Linux, so PsRichTextBox's Declare of
 * HideCaret Lib "user32.dll" loads this library (libuser32.so) instead.
 * It answers as the Windows function does: non-zero for a window handle, zero for a null one.
 * It hides nothing: Mono's own caret stays as it is.
 * Build: gcc -shared -fPIC -o stubs/libuser32.so stubs/user32.c
 */
int HideCaret(void *handle)
{
    return handle != 0;
}
