/* Stand-in for CallLib.dll, the calling system's Windows DLL, which cannot be had here.
   It drives no display or voice: it keeps one session per process, prints what the
   clinic's display would show and returns the codes the calling system would. */
#include <stdio.h>

static int iStarted, iLoggedIn, iNumber, iLastCalled;
static char sClinicLabel[256];

void Init(int iWinHandle)
{
    iStarted = 1;
    iLoggedIn = iNumber = iLastCalled = 0;
}

int DoctorLog(const char *sDoctorId, const char *sDoctorName, const char *sDoctorDept, const char *sLabel)
{
    if (!iStarted || sDoctorId == NULL || *sDoctorId == '\0')
        return -1;
    snprintf(sClinicLabel, sizeof sClinicLabel, "%s", sLabel);
    iLoggedIn = 1;
    printf("Doctor %s %s, %s, at %s\n", sDoctorId, sDoctorName, sDoctorDept, sClinicLabel);
    fflush(stdout);
    return 0;
}

int ReCall(void)
{
    if (!iLastCalled)
        return -1;
    printf("%s: number %d\n", sClinicLabel, iLastCalled);
    fflush(stdout);
    return iLastCalled;
}

int Call(void)
{
    if (!iLoggedIn)
        return -1;
    iLastCalled = ++iNumber;
    return ReCall();
}

void UnInit(void)
{
    iStarted = iLoggedIn = iLastCalled = 0;
}
