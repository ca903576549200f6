/* STAND-IN for libservercomm.dll, the native client of the dealer system's server, which KFZTSE.exe
 * asks to fetch an export file from the TSE. Not the library: there is no such server here, so a
 * "download-export" request does the fetch's work itself. It copies the named file from the TSE
 * stand-in's export folder (environment variable KFZTSE_TSE_EXPORT, set by start.sh) into
 * Daten/TSEEXPORT beside this library, which lies beside the program. Errors are answered as text
 * in response and result, with a non-zero return value.
 * Built as libservercomm.so, which Mono loads for the name "libservercomm.dll". */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <libgen.h>
#include <limits.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

typedef struct {
    const char *host;
    int socket_port, http_port, https_port, clientcomm_port;
} servercomm_config;

static char server_host[256];
static int company;

static int valid_port(int port) { return port > 0 && port < 65536; }

int srvcomm_configure(servercomm_config *config)
{
    company = 0;
    server_host[0] = '\0';
    if (config == NULL || config->host == NULL || config->host[0] == '\0' || strlen(config->host) >= sizeof server_host
        || !valid_port(config->socket_port) || !valid_port(config->http_port)
        || !valid_port(config->https_port) || !valid_port(config->clientcomm_port))
        return 1;
    strcpy(server_host, config->host);
    return 0;
}

int srvcomm_reconfigure_company(const int company_number, const char user[], const char pass[])
{
    if (server_host[0] == '\0' || company_number <= 0 || user == NULL || user[0] == '\0' || pass == NULL)
        return 1;
    company = company_number;
    return 0;
}

/* The string value of "key" in the JSON text, or 0 when there is none. */
static int json_string(const char *json, const char *key, char *value, size_t size)
{
    char quoted[64];
    snprintf(quoted, sizeof quoted, "\"%s\"", key);
    const char *p = strstr(json, quoted);
    if (p == NULL)
        return 0;
    p += strlen(quoted);
    while (*p == ' ' || *p == '\t' || *p == '\r' || *p == '\n' || *p == ':')
        p++;
    if (*p++ != '"')
        return 0;
    size_t n = 0;
    while (*p != '\0' && *p != '"' && n + 1 < size) {
        if (*p == '\\' && p[1] != '\0')
            p++;
        value[n++] = *p++;
    }
    value[n] = '\0';
    return *p == '"' && n > 0;
}

static int answer(int code, char *response, int response_len, char *result, int result_len,
                  const char *text, const char *detail)
{
    snprintf(response, (size_t)response_len, "%s", text);
    snprintf(result, (size_t)result_len, "%s", detail);
    return code;
}

int srvcomm_generic_request(char *request, char *response, int response_len, char *result, int result_len)
{
    char target[64], method[64], host[256], filename[256], source[PATH_MAX], dest[PATH_MAX];
    if (company == 0)
        return answer(1, response, response_len, result, result_len, "servercomm not configured", "");
    if (request == NULL || !json_string(request, "target", target, sizeof target) || strcmp(target, "Core::TSE") != 0
        || !json_string(request, "method", method, sizeof method) || strcmp(method, "download-export") != 0)
        return answer(2, response, response_len, result, result_len, "request not understood", request ? request : "");
    if (!json_string(request, "host", host, sizeof host) || !json_string(request, "filename", filename, sizeof filename)
        || strchr(filename, '/') != NULL)
        return answer(2, response, response_len, result, result_len, "download-export needs host and filename", "");

    const char *folder = getenv("KFZTSE_TSE_EXPORT");
    if (folder == NULL || folder[0] == '\0')
        return answer(3, response, response_len, result, result_len, "TSE export folder not set", "KFZTSE_TSE_EXPORT");
    snprintf(source, sizeof source, "%s/%s", folder, filename);

    Dl_info self;
    char library[PATH_MAX];
    if (dladdr((void *)srvcomm_generic_request, &self) == 0 || realpath(self.dli_fname, library) == NULL)
        return answer(3, response, response_len, result, result_len, "program folder not found", "");
    snprintf(dest, sizeof dest, "%s/Daten/TSEEXPORT/%s", dirname(library), filename);

    FILE *in = fopen(source, "rb");
    if (in == NULL)
        return answer(4, response, response_len, result, result_len, "export file not found on TSE", filename);
    FILE *out = fopen(dest, "wb");
    if (out == NULL) {
        fclose(in);
        return answer(5, response, response_len, result, result_len, "export file cannot be written", dest);
    }
    char buffer[8192];
    size_t count;
    long total = 0;
    while ((count = fread(buffer, 1, sizeof buffer, in)) > 0) {
        fwrite(buffer, 1, count, out);
        total += (long)count;
    }
    fclose(in);
    int failed = fclose(out) != 0;
    if (failed)
        return answer(5, response, response_len, result, result_len, "export file cannot be written", dest);
    snprintf(response, (size_t)response_len, "download-export ok: %s", filename);
    snprintf(result, (size_t)result_len, "%ld", total);
    return 0;
}
