/* Stand-in for wininet.dll's InternetGetConnectedState, written for this project: NetAppCore.InternetConnected
   P/Invokes it. Built into libwininet.so beside the program, where Mono finds it. It reports whether a network
   interface other than loopback is up and running; the flags word is 0x02 (LAN) when it is. */
#include <ifaddrs.h>
#include <net/if.h>
#include <stddef.h>

int InternetGetConnectedState(unsigned int *lpdwFlags, unsigned int dwReserved)
{
    struct ifaddrs *list, *it;
    int connected = 0;
    (void)dwReserved;
    if (getifaddrs(&list) == 0) {
        for (it = list; it != NULL; it = it->ifa_next)
            if ((it->ifa_flags & IFF_UP) && (it->ifa_flags & IFF_RUNNING) && !(it->ifa_flags & IFF_LOOPBACK))
                connected = 1;
        freeifaddrs(list);
    }
    if (lpdwFlags != NULL)
        *lpdwFlags = connected ? 0x02 : 0;
    return connected;
}
