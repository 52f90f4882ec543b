/* Stand-in for shell32.dll's IsUserAnAdmin (ordinal 680), which Mono cannot load:
   src/App.config maps that entry here. Root is the administrator on this machine. */
#include <unistd.h>

int IsUserAnAdmin(void)
{
    return geteuid() == 0;
}
