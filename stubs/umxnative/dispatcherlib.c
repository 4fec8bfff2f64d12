/*
 * Stand-in for dispatcherLib64.dll, the terminal maker's in-process iris matcher (AlraTo.Client's
 * DispatcherLib imports, used by UMXClient_C's matcher calls). Built with gcc as
 * libdispatcherLib64.so, the name Mono finds for the DllImport "dispatcherLib64.dll". The matcher
 * needs the maker's licence, which cannot be had: cmid_initialize always answers CMID_LICENSE_ERR
 * and gives no handle, so every other call answers CMID_INVALID_HANDLE_ERR.
 */
#define EXPORT __attribute__((visibility("default")))
#define CMID_INVALID_HANDLE_ERR (-1002)
#define CMID_LICENSE_ERR (-1009)
#define NO_HANDLE(name) EXPORT int name() { return CMID_INVALID_HANDLE_ERR; }

EXPORT void cmid_getLibVersion(int *major, int *minor, int *revision) { *major = 1; *minor = 0; *revision = 0; }

EXPORT int cmid_initialize(int model, void **handle, int processes, int users, void *licPath, int format)
{
    *handle = 0;
    return CMID_LICENSE_ERR;
}

NO_HANDLE(cmid_teminate) NO_HANDLE(cmid_callbackRegistry)
NO_HANDLE(cmid_create_feature) NO_HANDLE(cmid_create_feature_encrypt)
NO_HANDLE(cmid_insert_feature) NO_HANDLE(cmid_insert_feature_encrypted) NO_HANDLE(cmid_delete_feature) NO_HANDLE(cmid_delete_all_feature)
NO_HANDLE(cmid_request_verify_match) NO_HANDLE(cmid_request_verify_match_encrypted)
NO_HANDLE(cmid_request_identify_match) NO_HANDLE(cmid_request_identify_match_encrypted)
NO_HANDLE(cmid_request_simultaneous_match) NO_HANDLE(cmid_request_simultaneous_match_encrypted)
NO_HANDLE(cmid_set_far_score) NO_HANDLE(cmid_request_match) NO_HANDLE(cmid_request_pic_match) NO_HANDLE(cmid_request_pic_simultaneous_match)
NO_HANDLE(cmid_debug_level)
