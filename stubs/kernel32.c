/* Stand-in for Windows' kernel32 on other systems: only Sleep, which modLibLorlenia's Wait calls.
   Built as libkernel32.so beside ArduinoSetup.exe, where Mono finds it. */
#include <unistd.h>

void Sleep(int dwMilliseconds)
{
    if (dwMilliseconds > 0)
        usleep((useconds_t)dwMilliseconds * 1000);
}
