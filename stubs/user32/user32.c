/* Stand-in for Windows' user32.dll under Mono (built as libuser32.so beside the exe).
 * ProgramManagment calls FindWindow and SendMessage to hand its arguments to a copy that is
 * already running. There is no such window here, so FindWindow answers "not found" and Main goes on.
 */
int FindWindow(const void *class_name, const void *window_name) { return 0; }
long SendMessage(void *hwnd, unsigned int msg, void *wparam, void *lparam) { return 0; }
