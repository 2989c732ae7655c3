/*
 * Stand-in for GetTimeZoneInformation of kernel32.dll, a Windows DLL that can't be had here.
 * CalbeRen's SyriVanADLogonHours declares it with DllImport("kernel32"); Mono's dllmap
 * (CalbeRen.dll.config) sends that name to this library. Only this one function is here.
 *
 * It fills TIME_ZONE_INFORMATION as Windows lays it out (172 bytes, the layout CalbeRen's VB
 * structure marshals to): Bias, StandardName[32] (UTF-16), StandardDate, StandardBias,
 * DaylightName[32] (UTF-16), DaylightDate, DaylightBias; from the machine's time zone (TZ,
 * /etc/localtime) as the C library sees it:
 *  - Bias: minutes, UTC = local standard time + Bias (e.g. 300 for New York, -60 for Paris).
 *  - A zone without daylight saving this year: StandardBias = DaylightBias = 0, both dates zero,
 *    returns 0 (TIME_ZONE_ID_UNKNOWN).
 *  - A zone with daylight saving: DaylightBias is the change (usually -60); StandardDate and
 *    DaylightDate give this year's changes in the day-in-month form (wYear 0, wMonth, wDayOfWeek,
 *    wDay = week 1..5, 5 = last; wHour/wMinute in the local time before the change); returns
 *    1 (TIME_ZONE_ID_STANDARD) or 2 (TIME_ZONE_ID_DAYLIGHT) for the time now.
 *  - Names are the C library's zone abbreviations (tzname), e.g. "EST" / "EDT".
 */
#include <stdint.h>
#include <string.h>
#include <time.h>

typedef struct {
    uint16_t wYear, wMonth, wDayOfWeek, wDay, wHour, wMinute, wSecond, wMilliseconds;
} SYSTEMTIME;

typedef struct {
    int32_t    Bias;
    uint16_t   StandardName[32];
    SYSTEMTIME StandardDate;
    int32_t    StandardBias;
    uint16_t   DaylightName[32];
    SYSTEMTIME DaylightDate;
    int32_t    DaylightBias;
} TIME_ZONE_INFORMATION;

_Static_assert(sizeof(TIME_ZONE_INFORMATION) == 172, "TIME_ZONE_INFORMATION must be 172 bytes");

#define TIME_ZONE_ID_UNKNOWN  0
#define TIME_ZONE_ID_STANDARD 1
#define TIME_ZONE_ID_DAYLIGHT 2

static void set_name(uint16_t *dst, const char *src)
{
    int i = 0;
    if (src != NULL)
        for (; i < 31 && src[i] != '\0'; i++)
            dst[i] = (unsigned char)src[i];
    dst[i] = 0;
}

/* The first second at or after lo (lo < hi) whose daylight flag equals that of hi. */
static time_t find_change(time_t lo, time_t hi)
{
    struct tm a, b;
    localtime_r(&hi, &b);
    while (hi - lo > 1) {
        time_t mid = lo + (hi - lo) / 2;
        localtime_r(&mid, &a);
        if ((a.tm_isdst > 0) == (b.tm_isdst > 0))
            hi = mid;
        else
            lo = mid;
    }
    return hi;
}

/* The change at instant t, as the wall-clock time before it, in day-in-month form. */
static void set_change(SYSTEMTIME *st, time_t t)
{
    struct tm before, wall;
    time_t prev = t - 1, shifted;
    localtime_r(&prev, &before);
    shifted = t + before.tm_gmtoff;
    gmtime_r(&shifted, &wall);
    memset(st, 0, sizeof *st);
    st->wMonth = (uint16_t)(wall.tm_mon + 1);
    st->wDayOfWeek = (uint16_t)wall.tm_wday;
    st->wDay = (uint16_t)((wall.tm_mday - 1) / 7 + 1);
    if (wall.tm_mday + 7 > 28) {            /* is it the last such weekday of the month? */
        static const int mdays[] = {31, 28, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31};
        int y = wall.tm_year + 1900, n = mdays[wall.tm_mon];
        if (wall.tm_mon == 1 && ((y % 4 == 0 && y % 100 != 0) || y % 400 == 0))
            n = 29;
        if (wall.tm_mday + 7 > n)
            st->wDay = 5;
    }
    st->wHour = (uint16_t)wall.tm_hour;
    st->wMinute = (uint16_t)wall.tm_min;
}

int GetTimeZoneInformation(TIME_ZONE_INFORMATION *tzi)
{
    time_t now = time(NULL), t, start;
    struct tm lt, tm0;
    long std_off = 0, dst_off = 0;
    int have_std = 0, have_dst = 0, prev_dst = -1;
    time_t to_dst = 0, to_std = 0;

    if (tzi == NULL)
        return -1;   /* TIME_ZONE_ID_INVALID */
    tzset();
    memset(tzi, 0, sizeof *tzi);
    localtime_r(&now, &lt);

    /* Walk this year hour by hour for its offsets and its daylight-saving changes. */
    memset(&tm0, 0, sizeof tm0);
    tm0.tm_year = lt.tm_year;
    tm0.tm_mday = 1;
    tm0.tm_isdst = -1;
    start = mktime(&tm0);
    for (t = start; t < start + 366L * 24 * 3600; t += 3600) {
        struct tm x;
        localtime_r(&t, &x);
        if (x.tm_year != lt.tm_year)
            break;
        int dst = x.tm_isdst > 0;
        if (dst && !have_dst) { dst_off = x.tm_gmtoff; have_dst = 1; }
        if (!dst && !have_std) { std_off = x.tm_gmtoff; have_std = 1; }
        if (prev_dst >= 0 && dst != prev_dst) {
            time_t c = find_change(t - 3600, t);
            if (dst) to_dst = c; else to_std = c;
        }
        prev_dst = dst;
    }

    set_name(tzi->StandardName, tzname[0]);
    if (!have_dst || !have_std || to_dst == 0 || to_std == 0) {
        /* No daylight saving this year: the offset in force now is the bias. */
        tzi->Bias = (int32_t)(-lt.tm_gmtoff / 60);
        set_name(tzi->DaylightName, tzname[0]);
        return TIME_ZONE_ID_UNKNOWN;
    }
    tzi->Bias = (int32_t)(-std_off / 60);
    tzi->StandardBias = 0;
    tzi->DaylightBias = (int32_t)(-(dst_off - std_off) / 60);
    set_name(tzi->DaylightName, tzname[1]);
    set_change(&tzi->StandardDate, to_std);
    set_change(&tzi->DaylightDate, to_dst);
    return lt.tm_isdst > 0 ? TIME_ZONE_ID_DAYLIGHT : TIME_ZONE_ID_STANDARD;
}
