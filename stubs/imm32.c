/* Stand-in for the Windows imm32.dll: one IME window, the stand-in IME that libuser32.so answers
 * for, serves every window. Built as libimm32.so for Lib "imm32.dll". */
#define IME_WINDOW 0x1ee

int ImmGetDefaultIMEWnd(int window) { return window ? IME_WINDOW : 0; }
