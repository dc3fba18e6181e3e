/*
 * SFR300.c: a plain stand-in for the SFR300.dll fingerprint-sensor device
 * library, for running the program without the device. Built as libSFR300.so
 * beside MelbeRio.exe, where Mono finds Lib "SFR300.dll".
 *
 * Only the functions the program calls (SetUSerData.vb declarations and its
 * install_SFR, Finger1_Click and Finger2_Click). No sensor is read:
 *   SF_Initialize        1 (non-zero = success)
 *   SF_Clear             forgets the last capture
 *   SF_Capture           1 (success; 0 would be failure) once initialized
 *   SF_Enroll            1 (success) after a capture, 2 (failure) otherwise;
 *                        fills the 384-byte template with bytes of its own making,
 *                        new for each enroll, first byte never 0 (the program
 *                        takes a first byte of 0 as "no finger"), and sets
 *                        *BufferSize to 384
 *   SF_GetEnrollQuality  the last enroll's quality on a 0-100 scale (60-99 for
 *                        an enroll made here, 0 before any); the program only
 *                        shows the number
 *   SF_Draw              draws nothing, returns 1
 */
#include <stdint.h>
#include <string.h>
#include <time.h>
#include <unistd.h>

#define SF_TEMPLATE_SIZE 384

static int initialized;
static int captured;
static int quality;
static uint64_t enroll_count;
static uint64_t rng_state;

/* splitmix64 */
static uint64_t next_random(void)
{
    uint64_t z = (rng_state += 0x9E3779B97F4A7C15ULL);
    z = (z ^ (z >> 30)) * 0xBF58476D1CE4E5B9ULL;
    z = (z ^ (z >> 27)) * 0x94D049BB133111EBULL;
    return z ^ (z >> 31);
}

int SF_Initialize(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_REALTIME, &ts);
    if (!initialized)
        rng_state = (uint64_t)ts.tv_sec * 1000000000ULL + (uint64_t)ts.tv_nsec
                    + ((uint64_t)getpid() << 32);
    initialized = 1;
    captured = 0;
    return 1;
}

void SF_Clear(void)
{
    captured = 0;
}

int SF_Capture(void)
{
    if (!initialized)
        return 0;
    captured = 1;
    return 1;
}

int SF_Enroll(uint8_t *EnrollTemplate, int *BufferSize, int bCoreDetect)
{
    int i;
    (void)bCoreDetect;
    if (!initialized || !captured || EnrollTemplate == NULL)
        return 2;
    enroll_count++;
    rng_state ^= enroll_count * 0xD1B54A32D192ED03ULL;
    for (i = 0; i < SF_TEMPLATE_SIZE; i += 8) {
        uint64_t r = next_random();
        memcpy(EnrollTemplate + i, &r, 8);
    }
    if (EnrollTemplate[0] == 0)
        EnrollTemplate[0] = 1;
    if (BufferSize != NULL)
        *BufferSize = SF_TEMPLATE_SIZE;
    quality = 60 + (int)(next_random() % 40);
    captured = 0;
    return 1;
}

int SF_GetEnrollQuality(void)
{
    return quality;
}

int SF_Draw(int hWnd, int l, int t, int r, int b, int bCore)
{
    (void)hWnd; (void)l; (void)t; (void)r; (void)b; (void)bCore;
    return 1;
}
