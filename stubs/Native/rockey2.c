/* Stand-in for ROCKEY2.DLL, the USB licence key driver library (RY2_Find, RY2_Open, RY2_Close).
 * No key is ever attached here: RY2_Find finds none and RY2_Open fails, so the programs run in
 * their Free licence mode. Mapped from "ROCKEY2.DLL" with <dllmap> in each program's .exe.config. */

#define RY2_ERR_NO_ROCKEY (-1)

/* Number of keys found. */
int RY2_Find(void)
{
    return 0;
}

/* Opens the key with the given user id; *hid receives its handle. */
int RY2_Open(int mode, int uid, int *hid)
{
    (void)mode;
    (void)uid;
    if (hid) *hid = 0;
    return RY2_ERR_NO_ROCKEY;
}

void RY2_Close(int handle)
{
    (void)handle;
}
