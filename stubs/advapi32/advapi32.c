/*
 * Stands in for GetUserNameA of Windows' advapi32.dll, which NS_Utility.Utility.UserID calls
 * through a Declare. Mono maps "advapi32.dll" to this library (NSUtility.dll.config). It writes
 * the login name of the process's user, null-terminated, into the caller's buffer, as Windows does:
 * on success it returns nonzero and sets *size to the characters written including the null; when
 * the buffer is too small it returns 0 and sets *size to the size needed.
 */
#include <pwd.h>
#include <string.h>
#include <unistd.h>

int GetUserNameA(char *buffer, int *size)
{
    struct passwd *entry = getpwuid(geteuid());
    size_t needed;

    if (entry == NULL || size == NULL)
        return 0;
    needed = strlen(entry->pw_name) + 1;
    if (buffer == NULL || (size_t)*size < needed) {
        *size = (int)needed;
        return 0;
    }
    memcpy(buffer, entry->pw_name, needed);
    *size = (int)needed;
    return 1;
}
