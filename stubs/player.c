/* Stand-in for the external SID players (sidplay2, TinySID, VICE, Hoxs64, sidplayfp, vsid) and the
 * sid2midi converter that SidTool starts. It plays nothing: it finds the tune among its arguments
 * (the one ending in ".sid"; backslashes are read as slashes), checks that the file exists and
 * begins with PSID or RSID, appends "<own name> <arguments>" to stub-player.log beside itself,
 * then waits until it is killed. Named sid2midi it logs and exits at once. */
#include <libgen.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <unistd.h>

int main(int argc, char **argv)
{
    char self[4096] = {0}, tune[4096] = {0}, magic[4] = {0}, log[4200];
    char *name = basename(strdup(argv[0]));
    for (int i = 1; i < argc; i++) {
        size_t n = strlen(argv[i]);
        if (n > 4 && n < sizeof tune && strcasecmp(argv[i] + n - 4, ".sid") == 0) {
            strcpy(tune, argv[i]);
            for (char *c = tune; *c; c++) if (*c == '\\') *c = '/';
        }
    }
    if (!tune[0]) { fprintf(stderr, "%s: no .sid file among the arguments\n", name); return 2; }
    FILE *f = fopen(tune, "rb");
    if (!f) { fprintf(stderr, "%s: cannot open %s\n", name, tune); return 3; }
    size_t got = fread(magic, 1, 4, f);
    fclose(f);
    if (got != 4 || (memcmp(magic, "PSID", 4) && memcmp(magic, "RSID", 4))) {
        fprintf(stderr, "%s: %s is not a PSID or RSID file\n", name, tune);
        return 4;
    }
    if (readlink("/proc/self/exe", self, sizeof self - 1) < 0) return 5;
    snprintf(log, sizeof log, "%s/stub-player.log", dirname(self));
    FILE *out = fopen(log, "a");
    if (!out) return 6;
    fputs(name, out);
    for (int i = 1; i < argc; i++) fprintf(out, " %s", argv[i]);
    fputc('\n', out);
    fclose(out);
    if (strncmp(name, "sid2midi", 8) == 0) return 0;
    for (;;) pause();
}
