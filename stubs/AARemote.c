/* Stand-in for the host's library AARemote.dll, which hands these four calls to the imaging host
 * program and its camera. Neither can be had here, so this keeps the host's state in memory: open
 * or closed, the script variables and the current image, and does the work the calls ask for.
 * Build: gcc -shared -fPIC -o stubs/libAARemote.so stubs/AARemote.c */
#include <ctype.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

enum { OK = 170, EXECUTE = 0, TERMINATE = 1, SCRIPT_RUN = 10, SCRIPT_GETSTATUS = 12,
       IMAGE_WIDTH = 30, IMAGE_HEIGHT = 31, IDLE = 161, CAMERA_WIDTH = 160, CAMERA_HEIGHT = 120 };

struct var { char *name, *value; struct var *next; };

static int isOpen, width, height;
static int *pixels;
static struct var *vars;

static void closeHost(void)
{
    while (vars) {
        struct var *next = vars->next;
        free(vars->name); free(vars->value); free(vars);
        vars = next;
    }
    free(pixels);
    pixels = NULL;
    width = height = isOpen = 0;
}

static char *trim(char *s)
{
    char *end = s + strlen(s);
    while (isspace((unsigned char)*s)) s++;
    while (end > s && isspace((unsigned char)end[-1])) *--end = 0;
    return s;
}

static struct var *findVar(const char *name)
{
    struct var *v;
    for (v = vars; v && strcasecmp(v->name, name) != 0; v = v->next) ;
    return v;
}

static void setVar(const char *name, const char *value)
{
    struct var *v = findVar(name);
    if (!v) {
        v = calloc(1, sizeof *v);
        v->name = strdup(name);
        v->next = vars;
        vars = v;
    }
    free(v->value);
    v->value = strdup(value);
}

static void runLine(char *line)
{
    char *eq, *comment = strchr(line, '\'');
    if (comment) *comment = 0;
    line = trim(line);
    if ((eq = strchr(line, '=')) != NULL) {
        *eq = 0;
        setVar(trim(line), trim(eq + 1));
    } else if (strncasecmp(line, "Camera.Start", 12) == 0) {
        free(pixels);
        width = CAMERA_WIDTH;
        height = CAMERA_HEIGHT;
        pixels = calloc(width * height, sizeof *pixels);
    } else if (strcasecmp(line, "Image.FlipH") == 0) {
        int x, y, t;
        for (y = 0; y < height; y++)
            for (x = 0; x < width / 2; x++) {
                t = pixels[y * width + x];
                pixels[y * width + x] = pixels[y * width + width - 1 - x];
                pixels[y * width + width - 1 - x] = t;
            }
    }
}

static void runScript(const char *text)
{
    char *copy = strdup(text ? text : ""), *line, *rest = copy;
    while ((line = strsep(&rest, "\r\n")) != NULL)
        runLine(line);
    free(copy);
}

int AASendCommand(int command, const char *parameters)
{
    if (command == EXECUTE) isOpen = 1;
    if (!isOpen) return 0;
    switch (command) {
    case TERMINATE: closeHost(); return OK;
    case SCRIPT_RUN: runScript(parameters); return OK;
    case SCRIPT_GETSTATUS: return IDLE;
    case IMAGE_WIDTH: return width;
    case IMAGE_HEIGHT: return height;
    default: return OK;
    }
}

char *AAReadScriptVariable(const char *varName)
{
    struct var *v = isOpen ? findVar(varName ? varName : "") : NULL;
    return strdup(v ? v->value : "");
}

int AAGetPixel(int x, int y)
{
    if (!isOpen || x < 0 || y < 0 || x >= width || y >= height) return 0;
    return pixels[y * width + x];
}

int AASetPixel(int x, int y, int v)
{
    if (!isOpen) return 0;
    if (x >= 0 && y >= 0 && x < width && y < height) pixels[y * width + x] = v;
    return OK;
}
