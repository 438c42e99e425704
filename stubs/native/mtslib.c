/* Stand-in for the phone library mtslib.dll: the serving cell LAC-CID comes from the file named in
   OBMENO_CELLFILE (re-read on each query); the other calls print what was asked (to stdout, or
   appended to the file in OBMENO_LOG). */
#include <stdio.h>
#include <stdlib.h>

static void say(const char *text, int value)
{
    const char *name = getenv("OBMENO_LOG");
    FILE *out = name && *name ? fopen(name, "a") : stdout;
    if (!out) return;
    fprintf(out, "%s%d\n", text, value);
    if (out == stdout) fflush(out); else fclose(out);
}

static int cell(int part)
{
    const char *name = getenv("OBMENO_CELLFILE");
    FILE *in = name ? fopen(name, "r") : NULL;
    int lac = 0, cid = 0;
    if (!in) return 0;
    if (fscanf(in, "%d-%d", &lac, &cid) != 2) lac = cid = 0;
    fclose(in);
    return part ? cid : lac;
}

short CGetCCLAC(int number, int model, int model2) { return (short)cell(0); }

short CGetCCCID(int number, int model, int model2) { return (short)cell(1); }

short CloseRasConnections(void) { say("connections closed: ", 1); return 1; }

short SetBacklightRequirement(int on) { say("backlight required: ", on); return 1; }
