/* Stand-in for Windows' advapi32.dll: only GetUserNameA, which Form1 declares.
   It gives the current account's name, as the Windows call does. Build:
   gcc -shared -fPIC -o stubs/libadvapi32.so stubs/advapi32.c */
#include <pwd.h>
#include <string.h>
#include <unistd.h>

int GetUserNameA(char *lpBuffer, unsigned int *nSize)
{
    struct passwd *pw = getpwuid(geteuid());
    size_t need;
    if (pw == NULL)
        return 0;
    need = strlen(pw->pw_name) + 1;
    if (lpBuffer == NULL || *nSize < need) {
        *nSize = need;
        return 0;
    }
    memcpy(lpBuffer, pw->pw_name, need);
    *nSize = need;
    return 1;
}
