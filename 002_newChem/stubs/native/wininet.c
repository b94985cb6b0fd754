/*
 * wininet.c - stand-in for the Windows wininet.dll, so the client can run under Mono on
 * Linux (Mono looks for libwininet.so beside App.exe).
 *
 * Implements only InternetGetConnectedState. The client declares the first parameter
 * ByVal As Integer, so it arrives as a plain int (not the LPDWORD of the real API) and is
 * ignored, as is the reserved value. The VB Boolean result is a 4-byte Win32 BOOL: 1 when
 * some interface other than loopback is up and has an IPv4 or IPv6 address, else 0.
 *
 * Build: gcc -shared -fPIC -O2 -Wall -o libwininet.so wininet.c
 */
#define _DEFAULT_SOURCE
#include <ifaddrs.h>
#include <net/if.h>
#include <sys/socket.h>

int InternetGetConnectedState(int description, int reserved)
{
    struct ifaddrs *list, *a;
    int connected = 0;

    (void)description;
    (void)reserved;
    if (getifaddrs(&list) != 0)
        return 0;
    for (a = list; a && !connected; a = a->ifa_next)
        if (a->ifa_addr && (a->ifa_addr->sa_family == AF_INET || a->ifa_addr->sa_family == AF_INET6)
            && (a->ifa_flags & IFF_UP) && !(a->ifa_flags & IFF_LOOPBACK))
            connected = 1;
    freeifaddrs(list);
    return connected;
}
