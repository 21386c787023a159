/* kernel32 stand-in (stub, not the product's code): GetVolumeInformationA for VEL3 under Mono.
   VEL3's SerNum("c") (user_Log_in_Module.vb) reads the volume serial of drive C: through kernel32.dll; VEL3.exe.config
   maps that entry here by <dllmap>. This machine's root volume "/" stands for every drive letter: its serial is the
   file system id statvfs reports (made from the file system's UUID on ext4/xfs/btrfs), cut to 32 bits like a Windows
   volume serial. Returns nonzero on success, 0 on failure, as kernel32 does. VEL3 reads only the serial. */
#include <sys/statvfs.h>

int GetVolumeInformationA(const char *root, char *volName, int volNameSize, unsigned int *serial,
                          unsigned int *maxComponentLength, unsigned int *fsFlags, char *fsName, int fsNameSize)
{
    struct statvfs v;
    if (statvfs("/", &v) != 0)
        return 0;
    if (serial) *serial = (unsigned int)v.f_fsid;
    if (maxComponentLength) *maxComponentLength = (unsigned int)v.f_namemax;
    return 1;
}
