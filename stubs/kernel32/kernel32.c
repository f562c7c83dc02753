/*
 * Stand-in for kernel32.dll's CopyFileEx and CopyFileExA, the two entries that Tools > Download a
 * File declares (src/xUi/frmDownloadFile.vb) to copy a file given by a path. No Linux library has a
 * function of CopyFileEx's shape and Mono serves a Declare only from a native library, so this is
 * the project's one C file. src/Belnorex.vbproj builds it with gcc into libkernel32stub.so beside
 * Belnorex.exe; the <dllmap> in src/App.config sends both entries here.
 *
 * Like CopyFileEx it copies the file chunk by chunk, replacing an existing destination unless
 * COPY_FILE_FAIL_IF_EXISTS is passed; it calls the progress routine with CALLBACK_STREAM_SWITCH
 * before the first chunk and CALLBACK_CHUNK_FINISHED after each; PROGRESS_CANCEL, or a nonzero
 * *pbCancel, stops and deletes the destination, PROGRESS_STOP stops and keeps what was copied,
 * PROGRESS_QUIET stops the calls. It returns nonzero on success and 0 on failure.
 * Mono passes the names as UTF-8 (Ansi, and Auto on Linux) and the delegate as a function pointer.
 */
#include <fcntl.h>
#include <stdint.h>
#include <stdlib.h>
#include <sys/stat.h>
#include <unistd.h>

#define COPY_FILE_FAIL_IF_EXISTS 1
#define PROGRESS_CANCEL 1
#define PROGRESS_STOP 2
#define PROGRESS_QUIET 3
#define CALLBACK_CHUNK_FINISHED 0
#define CALLBACK_STREAM_SWITCH 1
#define CHUNK (1024 * 1024)

/* The program's CopyProgressRoutine delegate: four Long, five Integer, returns Integer. */
typedef int32_t (*progress_routine)(int64_t TotalFileSize, int64_t TotalBytesTransferred,
    int64_t StreamSize, int64_t StreamBytesTransferred, int32_t dwStreamNumber,
    int32_t dwCallbackReason, int32_t hSourceFile, int32_t hDestinationFile, int32_t lpData);

static int copy_file(const char *from, const char *to, progress_routine progress, int32_t data,
                     volatile const int32_t *cancel, uint32_t flags)
{
    struct stat src, dst;
    int in = open(from, O_RDONLY), out = -1, ok = 0, keep = 0, quiet = !progress, reason = CALLBACK_STREAM_SWITCH;
    int64_t done = 0;
    ssize_t n = 0;
    char *buf = malloc(CHUNK);
    if (in < 0 || !buf || fstat(in, &src) < 0)
        goto end;
    out = open(to, O_WRONLY | O_CREAT | (flags & COPY_FILE_FAIL_IF_EXISTS ? O_EXCL : 0), src.st_mode & 0777);
    /* The same file under another name (a hard link) is refused, as Windows refuses to open it twice. */
    if (out < 0 || fstat(out, &dst) < 0 || (dst.st_dev == src.st_dev && dst.st_ino == src.st_ino)) {
        keep = 1;
        goto end;
    }
    if (ftruncate(out, 0) < 0)
        goto end;
    for (;;) {
        if (cancel && *cancel)
            goto end;
        if (!quiet) {
            switch (progress(src.st_size, done, src.st_size, done, 1, reason, in, out, data)) {
            case PROGRESS_CANCEL: goto end;
            case PROGRESS_STOP: keep = 1; goto end;
            case PROGRESS_QUIET: quiet = 1; break;
            }
        }
        reason = CALLBACK_CHUNK_FINISHED;
        if ((n = read(in, buf, CHUNK)) <= 0)
            break;
        for (ssize_t w, off = 0; off < n; off += w)
            if ((w = write(out, buf + off, n - off)) < 0)
                goto end;
        done += n;
    }
    ok = n == 0;
end:
    free(buf);
    if (in >= 0)
        close(in);
    if (out >= 0 && close(out) < 0)
        ok = 0;
    if (out >= 0 && !ok && !keep)
        unlink(to);
    return ok;
}

/* Public Declare Auto Function CopyFileEx (String, String, CopyProgressRoutine, Integer, Integer, Integer) As Integer:
 * lpBool is passed by value, so a nonzero value stands for the address of the cancel flag. */
int32_t CopyFileEx(const char *lpExistingFileName, const char *lpNewFileName, progress_routine lpProgressRoutine,
                   int32_t lpData, int32_t lpBool, int32_t dwCopyFlags)
{
    return copy_file(lpExistingFileName, lpNewFileName, lpProgressRoutine, lpData,
                     (volatile const int32_t *)(intptr_t)lpBool, (uint32_t)dwCopyFlags);
}

/* Public Declare Ansi Function CopyFileEx Alias "CopyFileExA" (String, String, Long, IntPtr, ByRef Long, Long) As Long:
 * the routine comes as a Long and pbCancel as the address of a Long, read as Windows reads a BOOL. */
int64_t CopyFileExA(const char *lpExistingFileName, const char *lpNewFileName, int64_t lpProgressRoutine,
                    void *lpData, int64_t *pbCancel, int64_t dwCopyFlags)
{
    return copy_file(lpExistingFileName, lpNewFileName, (progress_routine)(intptr_t)lpProgressRoutine,
                     (int32_t)(intptr_t)lpData, (volatile const int32_t *)pbCancel, (uint32_t)dwCopyFlags);
}
