/* A stand-in for Oracle's client library (libclntsh.so) and an Oracle server, for trying and testing
 * DBConn where neither can be had. It is not Oracle: it holds only the OCI functions that
 * System.Data.OracleClient's OracleConnection.Open and Close call, and accepts the one login named
 * by DBCONN_OCI_LOGIN as user/password@datasource.
 * Build: gcc -shared -fPIC -o libclntsh.so oci.c, and put its folder on LD_LIBRARY_PATH. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define OCI_SUCCESS 0
#define OCI_ERROR (-1)
#define OCI_NO_DATA 100
#define OCI_ATTR_SERVER 6
#define OCI_ATTR_USERNAME 22
#define OCI_ATTR_PASSWORD 23

typedef struct handle {
    struct handle *server; /* on a service context: its server handle */
    char dblink[256];      /* on a server handle: the Data Source it is attached to */
    char username[256];    /* on a session handle */
    char password[256];
    int errcode;           /* on an error handle: the last failure */
    char errtext[512];
} handle;

static void copy_text(char *target, size_t size, const void *text, size_t length)
{
    if (length >= size)
        length = size - 1;
    memcpy(target, text, length);
    target[length] = '\0';
}

static int fail(handle *errhp, int code, const char *text)
{
    if (errhp) {
        errhp->errcode = code;
        snprintf(errhp->errtext, sizeof errhp->errtext, "ORA-%05d: %s", code, text);
    }
    return OCI_ERROR;
}

int OCIEnvCreate(handle **envhpp, unsigned mode, void *ctxp, void *malocfp, void *ralocfp, void *mfreep,
                 size_t xtramem_sz, void **usrmempp)
{
    *envhpp = calloc(1, sizeof(handle));
    return *envhpp ? OCI_SUCCESS : OCI_ERROR;
}

int OCIHandleAlloc(const void *parenth, handle **hndlpp, unsigned type, size_t xtramem_sz, void **usrmempp)
{
    *hndlpp = calloc(1, sizeof(handle));
    return *hndlpp ? OCI_SUCCESS : OCI_ERROR;
}

int OCIHandleFree(handle *hndlp, unsigned type)
{
    free(hndlp);
    return OCI_SUCCESS;
}

int OCIAttrSet(handle *trgthndlp, unsigned trghndltyp, void *attributep, unsigned size, unsigned attrtype,
               handle *errhp)
{
    if (attrtype == OCI_ATTR_SERVER)
        trgthndlp->server = attributep;
    else if (attrtype == OCI_ATTR_USERNAME)
        copy_text(trgthndlp->username, sizeof trgthndlp->username, attributep, size);
    else if (attrtype == OCI_ATTR_PASSWORD)
        copy_text(trgthndlp->password, sizeof trgthndlp->password, attributep, size);
    return OCI_SUCCESS;
}

int OCIServerAttach(handle *srvhp, handle *errhp, const char *dblink, int dblink_len, unsigned mode)
{
    if (dblink == NULL || dblink_len <= 0 || *dblink == '\0')
        return fail(errhp, 12154, "TNS:could not resolve the connect identifier specified");
    copy_text(srvhp->dblink, sizeof srvhp->dblink, dblink, dblink_len);
    return OCI_SUCCESS;
}

int OCIServerDetach(handle *srvhp, handle *errhp, unsigned mode)
{
    srvhp->dblink[0] = '\0';
    return OCI_SUCCESS;
}

/* Compares the session's user and password and the attached Data Source with DBCONN_OCI_LOGIN. */
int OCISessionBegin(handle *svchp, handle *errhp, handle *usrhp, unsigned credt, unsigned mode)
{
    char login[800];
    const char *accepted = getenv("DBCONN_OCI_LOGIN");
    snprintf(login, sizeof login, "%s/%s@%s", usrhp->username, usrhp->password,
             svchp->server ? svchp->server->dblink : "");
    if (accepted == NULL || strcmp(login, accepted) != 0)
        return fail(errhp, 1017, "invalid username/password; logon denied");
    return OCI_SUCCESS;
}

int OCISessionEnd(handle *svchp, handle *errhp, handle *usrhp, unsigned mode)
{
    return OCI_SUCCESS;
}

/* Widens the error text, which is ASCII, to UTF-16; rsize counts its characters. The lengths are
 * ints here, as OracleConnection passes them. */
int OCICharSetToUnicode(void *envhp, unsigned short *dst, int dstlen, const char *src, int srclen,
                        long long *rsize)
{
    int length = strnlen(src, srclen), i;
    if (dst != NULL) {
        if (length > dstlen)
            length = dstlen;
        for (i = 0; i < length; i++)
            dst[i] = (unsigned char)src[i];
        dst[length] = 0;
    }
    *rsize = length;
    return OCI_SUCCESS;
}

int OCIErrorGet(handle *hndlp, unsigned recordno, char *sqlstate, int *errcodep, char *bufp, unsigned bufsiz,
                unsigned type)
{
    if (hndlp == NULL || hndlp->errcode == 0 || recordno != 1)
        return OCI_NO_DATA;
    *errcodep = hndlp->errcode;
    copy_text(bufp, bufsiz, hndlp->errtext, strlen(hndlp->errtext));
    return OCI_SUCCESS;
}
