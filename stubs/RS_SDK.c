/*
 * Stand-in for the fingerprint scanner and its SDK library (built as libRS_SDK.so).
 *
 * The real scanner and its library cannot be had here, so this file plays one scanner in
 * software: it keeps each setting per device, renders what lies on the sensor (the binary PGM
 * file named by RS_SDK_PLATEN, or a synthetic print), runs captures on a thread with preview
 * frames, segments slap images and checks finger sequences. What a person would see or hear on
 * a real device (beeps, LEDs, sound, display, calibration, self tests) is written as one line on
 * standard error. Direct drawing into a window and the overlays on it are only recorded.
 * RS_StandInPressKey presses a device key: it is for tests and tries only.
 */
#include <math.h>
#include <pthread.h>
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>
#include <unistd.h>

#define MAX_DEVICES 1
#define MAX_OVERLAYS 64
#define SENSOR_W 1600 /* the whole sensor, of which a custom area is cut */
#define SENSOR_H 1500
#define LANDING_FRAMES 5 /* frames the finger takes to land */
#define FRAME_MS 60
#define DARK 128         /* a pixel below this is ridge */
#define CELL 16          /* finger regions are found on a grid of cells this size */
#define MIN_CELLS 8      /* smaller dark regions are dirt, not fingers */
#define FINGER_W 160     /* the synthetic print's fingers */
#define FINGER_H 240
#define SEG_W 256        /* default segment size */
#define SEG_H 320
#define MATCH_SCORE 0.8  /* normalised correlation at which two fingers are the same */

enum {
    ERR_SUCCESS = 0,
    ERR_SDK_NOT_INITIALIZED = -100,
    ERR_INVALID_DEVICE_INDEX,
    ERR_DEVICE_NOT_INITIALIZED,
    ERR_DEVICE_ALREADY_INITIALIZED,
    ERR_INVALID_PARAMETER,
    ERR_CAPTURE_MODE_NOT_SET,
    ERR_CAPTURE_RUNNING,
    ERR_CAPTURE_NOT_RUNNING,
    ERR_CAPTURE_TIMEOUT,
    ERR_PLATEN_FILE,
    ERR_OVERLAY_NOT_FOUND,
    ERR_TOO_MANY_OVERLAYS,
    ERR_TOO_FEW_FINGERS,
    ERR_NO_TARGET,
    ERR_SEQUENCE_MISMATCH,
    ERR_INVALID_WAVE,
    ERR_SENSOR_DIRTY,
};

static const struct { int code; const char *text; } ERRORS[] = {
    {ERR_SUCCESS, "Success"},
    {ERR_SDK_NOT_INITIALIZED, "The SDK is not initialized"},
    {ERR_INVALID_DEVICE_INDEX, "The device index is invalid"},
    {ERR_DEVICE_NOT_INITIALIZED, "The device is not initialized"},
    {ERR_DEVICE_ALREADY_INITIALIZED, "The device is already initialized"},
    {ERR_INVALID_PARAMETER, "A parameter is out of range"},
    {ERR_CAPTURE_MODE_NOT_SET, "The capture mode is not set"},
    {ERR_CAPTURE_RUNNING, "A capture is running"},
    {ERR_CAPTURE_NOT_RUNNING, "No capture is running"},
    {ERR_CAPTURE_TIMEOUT, "The capture timed out: no finger was detected"},
    {ERR_PLATEN_FILE, "The RS_SDK_PLATEN file is not a readable binary PGM image"},
    {ERR_OVERLAY_NOT_FOUND, "The overlay handle is unknown"},
    {ERR_TOO_MANY_OVERLAYS, "There are too many overlays"},
    {ERR_TOO_FEW_FINGERS, "Fewer fingers were found than the minimum finger count"},
    {ERR_NO_TARGET, "No target is given for the sequence check"},
    {ERR_SEQUENCE_MISMATCH, "The sequence does not match: a target finger is not in the slap"},
    {ERR_INVALID_WAVE, "The data is not RIFF/WAVE sound"},
    {ERR_SENSOR_DIRTY, "The self test failed: the sensor is not clean"},
};

static const char *STATUSES[] = {
    "Place the fingers on the sensor",
    "Fingers detected, keep them still",
    "The fingers are placed well",
};

/* Capture modes: image size, number of fingers in the synthetic print and its first pattern
 * (right-hand modes show other fingers than left-hand ones). */
static const struct { int mode, width, height, fingers, firstPattern; } MODES[] = {
    {0, 0, 0, 0, 0},          {1, 800, 750, 1, 0},      {2, 400, 500, 1, 0},
    {3, 800, 750, 2, 0},      {4, 1600, 1500, 4, 0},    {5, 1600, 1500, 4, 4},
    {6, 2304, 2304, 4, 0},    {7, 2304, 2304, 4, 4},    {18, 800, 750, 1, 0},
    {19, 1600, 1500, 2, 0},   {64, 1600, 2000, 1, 0},   {65, 1600, 2000, 1, 4},
    {66, 1600, 2000, 1, 0},   {67, 1600, 2000, 1, 4},
};
#define CUSTOM_MODE 255

typedef struct { int left, top, right, bottom; } RECT;
typedef struct { int x, y; } RSPoint;
typedef struct {
    unsigned char productName[32], deviceID[32], firmwareVersion[16], hardwareVersion[16];
} RSDeviceInfo;
typedef struct { unsigned char version[16], buildDate[16]; } RSSDKInfo;
typedef struct {
    RSPoint pos;
    int alignment;
    unsigned color;
    int fontSize;
    unsigned char text[128], fontName[32];
} RSOverlayText;
typedef struct { RSPoint centerPos; int rangeX, rangeY, width; unsigned color; } RSOverlayCross;
typedef struct { RSPoint startPos, endPos; int width; unsigned color; } RSOverlayLine;
typedef struct { RSPoint pos[4]; int width; unsigned color; } RSOverlayQuadrangle;

typedef void (*RawCallback)(int, int, unsigned char *, int, int);
typedef void (*AdvCallback)(int, int, unsigned char *, int, int, int, int);
typedef void (*KeyCallback)(int, unsigned);

typedef struct { int handle, shown; char what[256]; } Overlay;

typedef struct {
    int open;
    int mode, direction, option, width, height, fingers, firstPattern;
    int areaX, areaY, areaW, areaH;
    int rollDirection, rollTimeout, rollProfile;
    int autoCalibrate, contrastEnhancement, postContrast, postNoise, reductionLevel;
    int minimumFinger, lfdLevel;
    unsigned activeKeys, keyStatus;
    int modeLED[6], fingerLED[11], statusLED; /* -1 off, else the colour */
    RawCallback preview, capture;
    AdvCallback advPreview;
    KeyCallback keypad;
    void *window;
    RECT windowRect;
    Overlay overlays[MAX_OVERLAYS];
    int overlayCount;
    int capturing, generation;
    unsigned char *frame; /* the running capture's current frame, for RS_TakeCurrentImageData */
    int frameWidth, frameHeight;
} Device;

static Device devices[MAX_DEVICES];
static int sdkInitialized;
static int nextOverlay = 1;
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static pthread_cond_t frameReady = PTHREAD_COND_INITIALIZER;

#define DEVICE(h)                                  \
    Device *d;                                     \
    pthread_mutex_lock(&lock);                     \
    if (!(d = find_device(h))) {                   \
        pthread_mutex_unlock(&lock);               \
        return ERR_DEVICE_NOT_INITIALIZED;         \
    }
#define RETURN(v)                    \
    do {                             \
        int r_ = (v);                \
        pthread_mutex_unlock(&lock); \
        return r_;                   \
    } while (0)

static void say(const char *format, ...)
{
    va_list args;
    va_start(args, format);
    fputs("[scanner] ", stderr);
    vfprintf(stderr, format, args);
    fputc('\n', stderr);
    va_end(args);
}

static Device *find_device(int handle)
{
    if (handle < 0 || handle >= MAX_DEVICES || !devices[handle].open) return NULL;
    return &devices[handle];
}

static double now_ms(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return t.tv_sec * 1000.0 + t.tv_nsec / 1e6;
}

static void copy_text(unsigned char *to, size_t size, const char *text)
{
    memset(to, 0, size);
    strncpy((char *)to, text, size - 1);
}

/* ---- SDK and devices ---- */

int RS_InitSDK(const char *configPath, int initOption, int *numOfDevice)
{
    (void)configPath;
    (void)initOption;
    pthread_mutex_lock(&lock);
    sdkInitialized = 1;
    *numOfDevice = MAX_DEVICES;
    RETURN(ERR_SUCCESS);
}

int RS_InitDevice(int deviceIndex, int *deviceHandle)
{
    pthread_mutex_lock(&lock);
    if (!sdkInitialized) RETURN(ERR_SDK_NOT_INITIALIZED);
    if (deviceIndex < 0 || deviceIndex >= MAX_DEVICES) RETURN(ERR_INVALID_DEVICE_INDEX);
    Device *d = &devices[deviceIndex];
    if (d->open) RETURN(ERR_DEVICE_ALREADY_INITIALIZED);
    int generation = d->generation;
    memset(d, 0, sizeof *d);
    d->open = 1;
    d->generation = generation + 1;
    d->rollTimeout = 3000;
    d->rollProfile = 2;
    d->minimumFinger = 1;
    d->statusLED = -1;
    for (int i = 0; i < 6; i++) d->modeLED[i] = -1;
    for (int i = 0; i < 11; i++) d->fingerLED[i] = -1;
    *deviceHandle = deviceIndex;
    say("device %d opened", deviceIndex);
    RETURN(ERR_SUCCESS);
}

static void close_device(Device *d)
{
    d->open = 0;
    d->capturing = 0;
    d->generation++;
    d->frame = NULL;
    say("device %d released", (int)(d - devices));
}

int RS_ExitDevice(int deviceHandle)
{
    DEVICE(deviceHandle);
    close_device(d);
    RETURN(ERR_SUCCESS);
}

int RS_ExitAllDevices(void)
{
    pthread_mutex_lock(&lock);
    for (int i = 0; i < MAX_DEVICES; i++)
        if (devices[i].open) close_device(&devices[i]);
    RETURN(ERR_SUCCESS);
}

int RS_GetDeviceInfo(int deviceHandle, RSDeviceInfo *info)
{
    DEVICE(deviceHandle);
    copy_text(info->productName, sizeof info->productName, "Software Scanner");
    copy_text(info->deviceID, sizeof info->deviceID, "SW-000001");
    copy_text(info->firmwareVersion, sizeof info->firmwareVersion, "1.00");
    copy_text(info->hardwareVersion, sizeof info->hardwareVersion, "1.0");
    RETURN(ERR_SUCCESS);
}

int RS_GetSDKInfo(RSSDKInfo *info)
{
    copy_text(info->version, sizeof info->version, "1.0.0");
    copy_text(info->buildDate, sizeof info->buildDate, __DATE__);
    return ERR_SUCCESS;
}

int RS_GetErrStringChar(int errorCode, char *text)
{
    for (size_t i = 0; i < sizeof ERRORS / sizeof *ERRORS; i++)
        if (ERRORS[i].code == errorCode) {
            strcpy(text, ERRORS[i].text);
            return ERR_SUCCESS;
        }
    sprintf(text, "Unknown error (%d)", errorCode);
    return ERR_SUCCESS;
}

int RS_GetCaptureStatusStringChar(int statusCode, char *text)
{
    if (statusCode < 0 || statusCode > 2) {
        sprintf(text, "Unknown status (%d)", statusCode);
        return ERR_INVALID_PARAMETER;
    }
    strcpy(text, STATUSES[statusCode]);
    return ERR_SUCCESS;
}

/* ---- capture modes ---- */

static int set_mode(Device *d, int mode, int direction, int option)
{
    if (direction < 0 || direction > 2 || option < 0 || option > 4) return ERR_INVALID_PARAMETER;
    if (mode == CUSTOM_MODE) {
        if (d->areaW <= 0) return ERR_INVALID_PARAMETER;
        d->width = d->areaW;
        d->height = d->areaH;
        d->fingers = 4;
        d->firstPattern = 0;
    } else {
        size_t i = 0;
        while (i < sizeof MODES / sizeof *MODES && MODES[i].mode != mode) i++;
        if (i == sizeof MODES / sizeof *MODES) return ERR_INVALID_PARAMETER;
        d->width = MODES[i].width;
        d->height = MODES[i].height;
        d->fingers = MODES[i].fingers;
        d->firstPattern = MODES[i].firstPattern;
    }
    d->mode = mode;
    d->direction = direction;
    d->option = option;
    return ERR_SUCCESS;
}

int RS_SetCaptureMode(int deviceHandle, int captureMode, int captureOption, int applyNow)
{
    (void)applyNow;
    DEVICE(deviceHandle);
    RETURN(set_mode(d, captureMode, d->direction, captureOption));
}

int RS_SetCaptureModeWithDir(int deviceHandle, int captureMode, int captureDir, int captureOption,
                             int applyNow)
{
    (void)applyNow;
    DEVICE(deviceHandle);
    RETURN(set_mode(d, captureMode, captureDir, captureOption));
}

int RS_SetManualCaptureMode(int deviceHandle, int x, int y, int width, int height,
                            int captureOption, int applyNow)
{
    (void)applyNow;
    DEVICE(deviceHandle);
    if (x < 0 || y < 0 || width < 1 || height < 1 || x + width > SENSOR_W || y + height > SENSOR_H)
        RETURN(ERR_INVALID_PARAMETER);
    d->areaX = x;
    d->areaY = y;
    d->areaW = width;
    d->areaH = height;
    RETURN(set_mode(d, CUSTOM_MODE, d->direction, captureOption));
}

int RS_GetCaptureMode(int deviceHandle, int *captureMode, int *captureOption)
{
    DEVICE(deviceHandle);
    *captureMode = d->mode;
    *captureOption = d->option;
    RETURN(ERR_SUCCESS);
}

int RS_GetImageSize(int deviceHandle, int *width, int *height)
{
    DEVICE(deviceHandle);
    if (d->mode == 0) RETURN(ERR_CAPTURE_MODE_NOT_SET);
    *width = d->width;
    *height = d->height;
    RETURN(ERR_SUCCESS);
}

/* ---- what lies on the sensor ---- */

static int read_number(FILE *f)
{
    int c, n = 0;
    while ((c = fgetc(f)) == '#' || (c != EOF && strchr(" \t\r\n", c)))
        if (c == '#')
            while ((c = fgetc(f)) != EOF && c != '\n') {}
    if (c < '0' || c > '9') return -1;
    for (; c >= '0' && c <= '9'; c = fgetc(f)) n = n * 10 + c - '0';
    return n; /* the one white space character after the number is consumed */
}

static unsigned char *read_pgm(const char *path, int *width, int *height)
{
    FILE *f = fopen(path, "rb");
    if (!f) return NULL;
    unsigned char *pixels = NULL;
    int w, h, maxval;
    if (fgetc(f) == 'P' && fgetc(f) == '5' && (w = read_number(f)) > 0 &&
        (h = read_number(f)) > 0 && (maxval = read_number(f)) > 0 && maxval < 256 &&
        (pixels = malloc((size_t)w * h)) && fread(pixels, 1, (size_t)w * h, f) == (size_t)w * h) {
        for (size_t i = 0; i < (size_t)w * h; i++) pixels[i] = pixels[i] * 255 / maxval;
        *width = w;
        *height = h;
    } else {
        free(pixels);
        pixels = NULL;
    }
    fclose(f);
    return pixels;
}

/* One finger of the synthetic print: curved ridges whose direction, spacing and bend depend on
 * the pattern, inside an ellipse centred on (cx, cy). */
static void draw_finger(unsigned char *image, int width, int height, int cx, int cy, int pattern)
{
    double angle = pattern * 0.65, spacing = 8 + pattern % 3 * 2, bend = pattern % 2 ? 0.004 : -0.004;
    for (int y = -FINGER_H / 2; y <= FINGER_H / 2; y++)
        for (int x = -FINGER_W / 2; x <= FINGER_W / 2; x++) {
            double ex = x / (FINGER_W / 2.0), ey = y / (FINGER_H / 2.0);
            if (ex * ex + ey * ey > 1 || cx + x < 0 || cx + x >= width || cy + y < 0 || cy + y >= height)
                continue;
            double u = x * cos(angle) + y * sin(angle), v = y * cos(angle) - x * sin(angle);
            double ridge = sin(2 * M_PI * (u + bend * v * v) / spacing);
            image[(size_t)(cy + y) * width + cx + x] = ridge > 0 ? 40 : 230;
        }
}

/* The platen file fitted into width x height: scaled down if it is larger, centred, with white
 * around it. */
static int fit_platen(const char *path, unsigned char *image, int width, int height)
{
    int w, h;
    unsigned char *platen = read_pgm(path, &w, &h);
    if (!platen) return ERR_PLATEN_FILE;
    double scale = fmax(1.0, fmax((double)w / width, (double)h / height));
    int fw = (int)(w / scale), fh = (int)(h / scale), left = (width - fw) / 2, top = (height - fh) / 2;
    for (int y = 0; y < fh; y++)
        for (int x = 0; x < fw; x++)
            image[(size_t)(top + y) * width + left + x] =
                platen[(size_t)(int)(y * scale) * w + (int)(x * scale)];
    free(platen);
    return ERR_SUCCESS;
}

/* Renders what lies on the sensor in the device's capture mode. */
static int render_scene(Device *d, unsigned char **scene, int *empty)
{
    int custom = d->mode == CUSTOM_MODE;
    int width = custom ? SENSOR_W : d->width, height = custom ? SENSOR_H : d->height;
    unsigned char *image = malloc((size_t)width * height);
    memset(image, 255, (size_t)width * height);
    const char *platen = getenv("RS_SDK_PLATEN");
    if (platen && *platen) {
        int r = fit_platen(platen, image, width, height);
        if (r != ERR_SUCCESS) {
            free(image);
            return r;
        }
    } else {
        for (int i = 0; i < d->fingers; i++)
            draw_finger(image, width, height, width * (2 * i + 1) / (2 * d->fingers), height / 2,
                        d->firstPattern + i);
    }
    if (custom) {
        unsigned char *area = malloc((size_t)d->areaW * d->areaH);
        for (int y = 0; y < d->areaH; y++)
            memcpy(area + (size_t)y * d->areaW, image + (size_t)(d->areaY + y) * width + d->areaX, d->areaW);
        free(image);
        image = area;
    }
    *empty = 1;
    for (size_t i = 0; i < (size_t)d->width * d->height && *empty; i++) *empty = image[i] >= DARK;
    *scene = image;
    return ERR_SUCCESS;
}

/* ---- capture ---- */

typedef struct {
    Device *d;
    int generation, width, height, empty, autoCapture, timeout;
    unsigned char *scene;
} Capture;

/* Sends preview frames while the finger lands. With auto capture, ends once the finger has landed
 * (or the timeout has passed): the image goes to *taken when given, else to the capture callback.
 * Without, runs until the capture is taken or aborted. */
static int run_capture(Capture *c, unsigned char **taken)
{
    Device *d = c->d;
    int handle = (int)(d - devices), result = ERR_CAPTURE_NOT_RUNNING;
    size_t n = (size_t)c->width * c->height;
    unsigned char *frame = malloc(n), *shown = malloc(n);
    double start = now_ms();
    for (int k = 1;; k++) {
        int level = c->empty ? 0 : k < LANDING_FRAMES ? k : LANDING_FRAMES;
        for (size_t i = 0; i < n; i++) shown[i] = 255 - (255 - c->scene[i]) * level / LANDING_FRAMES;

        pthread_mutex_lock(&lock);
        if (!d->capturing || d->generation != c->generation) {
            pthread_mutex_unlock(&lock);
            break;
        }
        memcpy(frame, shown, n);
        d->frame = frame;
        d->frameWidth = c->width;
        d->frameHeight = c->height;
        pthread_cond_broadcast(&frameReady);
        RawCallback preview = d->preview, capture = d->capture;
        AdvCallback advPreview = d->advPreview;
        int landed = level == LANDING_FRAMES;
        int timedOut = c->timeout > 0 && now_ms() - start >= c->timeout;
        int done = c->autoCapture && (landed || timedOut);
        if (done) {
            d->capturing = 0;
            d->frame = NULL;
        }
        pthread_mutex_unlock(&lock);

        if (advPreview)
            advPreview(handle, 0, shown, c->width, c->height, level * 100 / LANDING_FRAMES,
                       c->empty ? 0 : landed ? 2 : 1);
        else if (preview)
            preview(handle, 0, shown, c->width, c->height);
        if (done) {
            result = landed ? ERR_SUCCESS : ERR_CAPTURE_TIMEOUT;
            if (taken && landed) {
                *taken = shown;
                shown = NULL;
            } else if (!taken && capture) {
                capture(handle, result, landed ? shown : NULL, landed ? c->width : 0, landed ? c->height : 0);
            }
            break;
        }
        usleep(FRAME_MS * 1000);
    }
    pthread_mutex_lock(&lock);
    if (d->frame == frame) d->frame = NULL;
    pthread_mutex_unlock(&lock);
    free(frame);
    free(shown);
    free(c->scene);
    return result;
}

static void *capture_thread(void *arg)
{
    run_capture(arg, NULL);
    free(arg);
    return NULL;
}

/* Starts a capture on d (locked): the scene is rendered now, from what lies on the sensor. */
static int begin_capture(Device *d, int autoCapture, int timeout, Capture *c)
{
    if (d->mode == 0) return ERR_CAPTURE_MODE_NOT_SET;
    if (d->capturing) return ERR_CAPTURE_RUNNING;
    int r = render_scene(d, &c->scene, &c->empty);
    if (r != ERR_SUCCESS) return r;
    c->d = d;
    c->width = d->width;
    c->height = d->height;
    c->autoCapture = autoCapture;
    c->timeout = timeout;
    c->generation = ++d->generation;
    d->capturing = 1;
    d->frame = NULL;
    return ERR_SUCCESS;
}

int RS_RegisterPreviewCallback(int deviceHandle, RawCallback callback)
{
    DEVICE(deviceHandle);
    d->preview = callback;
    if (callback) d->advPreview = NULL; /* one preview callback at a time */
    RETURN(ERR_SUCCESS);
}

int RS_RegisterAdvPreviewCallback(int deviceHandle, AdvCallback callback)
{
    DEVICE(deviceHandle);
    d->advPreview = callback;
    if (callback) d->preview = NULL;
    RETURN(ERR_SUCCESS);
}

int RS_RegisterCaptureDataCallback(int deviceHandle, RawCallback callback)
{
    DEVICE(deviceHandle);
    d->capture = callback;
    RETURN(ERR_SUCCESS);
}

int RS_StartCapture(int deviceHandle, int autoCapture, int timeout)
{
    DEVICE(deviceHandle);
    Capture *c = malloc(sizeof *c);
    int r = begin_capture(d, autoCapture, timeout, c);
    if (r != ERR_SUCCESS) {
        free(c);
        RETURN(r);
    }
    pthread_t thread;
    pthread_create(&thread, NULL, capture_thread, c);
    pthread_detach(thread);
    RETURN(ERR_SUCCESS);
}

int RS_AbortCapture(int deviceHandle)
{
    DEVICE(deviceHandle);
    if (!d->capturing) RETURN(ERR_CAPTURE_NOT_RUNNING);
    d->capturing = 0;
    d->frame = NULL;
    RETURN(ERR_SUCCESS);
}

int RS_TakeCurrentImageData(int deviceHandle, int timeout, unsigned char **imageData, int *width,
                            int *height)
{
    DEVICE(deviceHandle);
    struct timespec deadline;
    clock_gettime(CLOCK_REALTIME, &deadline);
    deadline.tv_sec += timeout / 1000;
    deadline.tv_nsec += timeout % 1000 * 1000000L;
    if (deadline.tv_nsec >= 1000000000L) deadline.tv_sec++, deadline.tv_nsec -= 1000000000L;
    while (d->capturing && !d->frame)
        if (pthread_cond_timedwait(&frameReady, &lock, &deadline)) break;
    if (!d->capturing) RETURN(ERR_CAPTURE_NOT_RUNNING);
    if (!d->frame) RETURN(ERR_CAPTURE_TIMEOUT);
    *width = d->frameWidth;
    *height = d->frameHeight;
    *imageData = malloc((size_t)*width * *height);
    memcpy(*imageData, d->frame, (size_t)*width * *height);
    d->capturing = 0; /* the take ends the capture */
    d->frame = NULL;
    RETURN(ERR_SUCCESS);
}

int RS_TakeImageWithAutoDetect(int deviceHandle, int timeout, unsigned char **imageData, int *width,
                               int *height)
{
    DEVICE(deviceHandle);
    Capture c;
    int r = begin_capture(d, 1, timeout, &c);
    pthread_mutex_unlock(&lock);
    if (r != ERR_SUCCESS) return r;
    r = run_capture(&c, imageData);
    if (r == ERR_SUCCESS) {
        *width = c.width;
        *height = c.height;
    }
    return r;
}

int RS_FreeImageData(void *imageData)
{
    free(imageData);
    return ERR_SUCCESS;
}

/* ---- segmentation and sequence check ---- */

typedef struct { int cells, x0, y0, x1, y1; } Region;

static int slap_fingers(int slapType)
{
    switch (slapType) {
    case 1: /* left four */
    case 2: /* right four */
        return 4;
    case 4: /* two fingers */
        return 2;
    case 6: /* one finger */
        return 1;
    }
    return 0;
}

static int by_size(const void *a, const void *b)
{
    return ((const Region *)b)->cells - ((const Region *)a)->cells;
}

static int by_left(const void *a, const void *b)
{
    const Region *p = a, *q = b;
    return (p->x0 + p->x1) - (q->x0 + q->x1);
}

/* Finds the dark finger regions: cells of CELL x CELL pixels that are at least one eighth ridge,
 * joined with their eight neighbours. Keeps the largest `most`, ordered left to right; each
 * region's box is that of its ridge pixels. */
static int find_fingers(const unsigned char *image, int width, int height, Region *found, int most)
{
    int gw = (width + CELL - 1) / CELL, gh = (height + CELL - 1) / CELL, count = 0;
    int *label = calloc((size_t)gw * gh, sizeof *label), *stack = malloc(sizeof(int) * gw * gh);
    Region *regions = NULL;
    for (int i = 0; i < gw * gh; i++) {
        int dark = 0, cx = i % gw * CELL, cy = i / gw * CELL;
        for (int y = cy; y < cy + CELL && y < height; y++)
            for (int x = cx; x < cx + CELL && x < width; x++) dark += image[(size_t)y * width + x] < DARK;
        label[i] = dark * 8 >= CELL * CELL ? -1 : 0;
    }
    for (int i = 0; i < gw * gh; i++) {
        if (label[i] != -1) continue;
        regions = realloc(regions, sizeof *regions * (count + 1));
        Region r = {0, gw, gh, -1, -1}; /* first in cells, then in pixels */
        int top = 0;
        stack[top++] = i;
        label[i] = count + 1;
        while (top) {
            int cell = stack[--top], gx = cell % gw, gy = cell / gw;
            r.cells++;
            if (gx < r.x0) r.x0 = gx;
            if (gx > r.x1) r.x1 = gx;
            if (gy < r.y0) r.y0 = gy;
            if (gy > r.y1) r.y1 = gy;
            for (int ny = gy - 1; ny <= gy + 1; ny++)
                for (int nx = gx - 1; nx <= gx + 1; nx++)
                    if (nx >= 0 && ny >= 0 && nx < gw && ny < gh && label[ny * gw + nx] == -1) {
                        label[ny * gw + nx] = count + 1;
                        stack[top++] = ny * gw + nx;
                    }
        }
        /* the ridge pixels' box, looked for one cell beyond the region's cells */
        int x0 = (r.x0 - 1) * CELL, x1 = (r.x1 + 2) * CELL, y0 = (r.y0 - 1) * CELL, y1 = (r.y1 + 2) * CELL;
        r.x0 = width, r.y0 = height, r.x1 = r.y1 = -1;
        for (int y = y0 < 0 ? 0 : y0; y < y1 && y < height; y++)
            for (int x = x0 < 0 ? 0 : x0; x < x1 && x < width; x++)
                if (image[(size_t)y * width + x] < DARK) {
                    if (x < r.x0) r.x0 = x;
                    if (x > r.x1) r.x1 = x;
                    if (y < r.y0) r.y0 = y;
                    if (y > r.y1) r.y1 = y;
                }
        regions[count++] = r;
    }
    qsort(regions, count, sizeof *regions, by_size);
    int kept = 0;
    while (kept < count && kept < most && regions[kept].cells >= MIN_CELLS) kept++;
    qsort(regions, kept, sizeof *regions, by_left);
    memcpy(found, regions, sizeof *regions * kept);
    free(regions);
    free(label);
    free(stack);
    return kept;
}

/* Cuts width x height pixels centred on the region, white where it leaves the image. */
static unsigned char *cut_segment(const unsigned char *image, int iw, int ih, const Region *r,
                                  int width, int height)
{
    unsigned char *segment = malloc((size_t)width * height);
    int left = (r->x0 + r->x1) / 2 - width / 2, top = (r->y0 + r->y1) / 2 - height / 2;
    for (int y = 0; y < height; y++)
        for (int x = 0; x < width; x++) {
            int sx = left + x, sy = top + y;
            segment[(size_t)y * width + x] =
                sx < 0 || sy < 0 || sx >= iw || sy >= ih ? 255 : image[(size_t)sy * iw + sx];
        }
    return segment;
}

int RS_SetMinimumFinger(int deviceHandle, int minimumFinger)
{
    DEVICE(deviceHandle);
    if (minimumFinger < 1 || minimumFinger > 4) RETURN(ERR_INVALID_PARAMETER);
    d->minimumFinger = minimumFinger;
    RETURN(ERR_SUCCESS);
}

int RS_SegmentImage(int deviceHandle, const unsigned char *imageData, int width, int height,
                    int slapType, int missingFingers, int *segmentWidth, int *segmentHeight,
                    int *numOfSegments, unsigned char **segments, int *xs, int *ys)
{
    DEVICE(deviceHandle);
    int minimum = d->minimumFinger;
    pthread_mutex_unlock(&lock);
    *numOfSegments = 0;
    int fingers = slap_fingers(slapType);
    if (!imageData || width < 1 || height < 1 || !fingers) return ERR_INVALID_PARAMETER;
    if (*segmentWidth == 0 && *segmentHeight == 0) {
        *segmentWidth = SEG_W;
        *segmentHeight = SEG_H;
    }
    if (*segmentWidth < 1 || *segmentHeight < 1 || *segmentWidth > 2000 || *segmentHeight > 2000)
        return ERR_INVALID_PARAMETER;
    /* bits 0-3 are the left hand's little to index fingers, bits 4-7 the right hand's */
    if (slapType == 1) fingers -= __builtin_popcount(missingFingers & 0x0F);
    if (slapType == 2) fingers -= __builtin_popcount(missingFingers & 0xF0);
    Region regions[4];
    int found = fingers > 0 ? find_fingers(imageData, width, height, regions, fingers) : 0;
    if (found < 1 || found < (minimum < fingers ? minimum : fingers)) return ERR_TOO_FEW_FINGERS;
    for (int i = 0; i < found; i++) {
        segments[i] = cut_segment(imageData, width, height, &regions[i], *segmentWidth, *segmentHeight);
        xs[i] = (regions[i].x0 + regions[i].x1) / 2;
        ys[i] = (regions[i].y0 + regions[i].y1) / 2;
    }
    *numOfSegments = found;
    return ERR_SUCCESS;
}

static double correlation(const unsigned char *a, const unsigned char *b, size_t n)
{
    double sa = 0, sb = 0, saa = 0, sbb = 0, sab = 0;
    for (size_t i = 0; i < n; i++) {
        sa += a[i];
        sb += b[i];
        saa += (double)a[i] * a[i];
        sbb += (double)b[i] * b[i];
        sab += (double)a[i] * b[i];
    }
    double va = saa - sa * sa / n, vb = sbb - sb * sb / n;
    return va <= 0 || vb <= 0 ? 0 : (sab - sa * sb / n) / sqrt(va * vb);
}

/* Can target fingers t.. each be given a distinct matching slap finger? */
static int assign(double *score, int targets, int slaps, int t, int *used)
{
    if (t == targets) return 1;
    for (int s = 0; s < slaps; s++)
        if (!used[s] && score[t * slaps + s] >= MATCH_SCORE) {
            used[s] = 1;
            if (assign(score, targets, slaps, t + 1, used)) return 1;
            used[s] = 0;
        }
    return 0;
}

static int cut_fingers(const unsigned char *image, int width, int height, int slapType,
                       unsigned char **segments)
{
    Region regions[4];
    int found = find_fingers(image, width, height, regions, slap_fingers(slapType));
    for (int i = 0; i < found; i++) segments[i] = cut_segment(image, width, height, &regions[i], SEG_W, SEG_H);
    return found;
}

int RS_SequenceCheck(int deviceHandle, const unsigned char *imageData, int width, int height,
                     int slapType, int numOfTargets, const unsigned char *targetImages,
                     const int *targetWidths, const int *targetHeights, const int *targetSlapTypes)
{
    DEVICE(deviceHandle);
    pthread_mutex_unlock(&lock);
    if (numOfTargets < 1) return ERR_NO_TARGET;
    if (!imageData || !slap_fingers(slapType)) return ERR_INVALID_PARAMETER;
    unsigned char *slap[4], *target[4 * 5];
    int slaps = cut_fingers(imageData, width, height, slapType, slap), targets = 0;
    for (int t = 0; t < numOfTargets && t < 5; t++) {
        targets += cut_fingers(targetImages, targetWidths[t], targetHeights[t], targetSlapTypes[t], target + targets);
        targetImages += (size_t)targetWidths[t] * targetHeights[t];
    }
    double score[4 * 5 * 4];
    int used[4] = {0};
    for (int t = 0; t < targets; t++)
        for (int s = 0; s < slaps; s++) score[t * slaps + s] = correlation(target[t], slap[s], SEG_W * SEG_H);
    int matches = targets > 0 && assign(score, targets, slaps, 0, used);
    say("sequence check: %d target finger(s) against %d slap finger(s): %s", targets, slaps,
        matches ? "match" : "no match");
    for (int i = 0; i < slaps; i++) free(slap[i]);
    for (int i = 0; i < targets; i++) free(target[i]);
    return matches ? ERR_SUCCESS : ERR_SEQUENCE_MISMATCH;
}

/* ---- options ---- */

int RS_GetRollFingerOption(int deviceHandle, int *direction, int *timeout, int *profile)
{
    DEVICE(deviceHandle);
    *direction = d->rollDirection;
    *timeout = d->rollTimeout;
    *profile = d->rollProfile;
    RETURN(ERR_SUCCESS);
}

int RS_SetRollFingerOption(int deviceHandle, int direction, int timeout, int profile)
{
    DEVICE(deviceHandle);
    if (direction < 0 || direction > 3 || timeout < 0 || timeout > 60000 || profile < 1 || profile > 3)
        RETURN(ERR_INVALID_PARAMETER);
    d->rollDirection = direction;
    d->rollTimeout = timeout;
    d->rollProfile = profile;
    say("roll options: direction %d, timeout %d ms, profile %d", direction, timeout, profile);
    RETURN(ERR_SUCCESS);
}

int RS_GetAutomaticCalibrate(int deviceHandle, int *autoCalibrate)
{
    DEVICE(deviceHandle);
    *autoCalibrate = d->autoCalibrate;
    RETURN(ERR_SUCCESS);
}

int RS_SetAutomaticCalibrate(int deviceHandle, int autoCalibrate)
{
    DEVICE(deviceHandle);
    d->autoCalibrate = autoCalibrate != 0;
    say("automatic calibration %s", autoCalibrate ? "on" : "off");
    RETURN(ERR_SUCCESS);
}

int RS_GetAdvancedContrastEnhancement(int deviceHandle, int *enhance)
{
    DEVICE(deviceHandle);
    *enhance = d->contrastEnhancement;
    RETURN(ERR_SUCCESS);
}

int RS_SetAdvancedContrastEnhancement(int deviceHandle, int enhance)
{
    DEVICE(deviceHandle);
    d->contrastEnhancement = enhance != 0;
    say("advanced contrast enhancement %s", enhance ? "on" : "off");
    RETURN(ERR_SUCCESS);
}

int RS_GetPostProcessingEx(int deviceHandle, int *contrast, int *noise, int *reductionLevel)
{
    DEVICE(deviceHandle);
    *contrast = d->postContrast;
    *noise = d->postNoise;
    *reductionLevel = d->reductionLevel;
    RETURN(ERR_SUCCESS);
}

int RS_SetPostProcessingEx(int deviceHandle, int contrast, int noise, int reductionLevel)
{
    DEVICE(deviceHandle);
    if (reductionLevel < 0 || reductionLevel > 100) RETURN(ERR_INVALID_PARAMETER);
    d->postContrast = contrast != 0;
    d->postNoise = noise != 0;
    d->reductionLevel = reductionLevel;
    say("post-processing: contrast %s, noise reduction %s, level %d", contrast ? "on" : "off",
        noise ? "on" : "off", reductionLevel);
    RETURN(ERR_SUCCESS);
}

int RS_GetLFDLevel(int deviceHandle, int *level)
{
    DEVICE(deviceHandle);
    *level = d->lfdLevel;
    RETURN(ERR_SUCCESS);
}

int RS_SetLFDLevel(int deviceHandle, int level)
{
    DEVICE(deviceHandle);
    if (level < 0 || level > 6) RETURN(ERR_INVALID_PARAMETER);
    d->lfdLevel = level;
    say("LFD level %d", level);
    RETURN(ERR_SUCCESS);
}

int RS_Calibrate(int deviceHandle)
{
    DEVICE(deviceHandle);
    if (d->capturing) RETURN(ERR_CAPTURE_RUNNING);
    say("calibration done");
    RETURN(ERR_SUCCESS);
}

/* Test 0 (illumination) lights the empty sensor, which is uniform; test 1 (dirt) fails when
 * anything lies on the sensor. */
int RS_SelfTest(int deviceHandle, int testType)
{
    DEVICE(deviceHandle);
    if (testType < 0 || testType > 1) RETURN(ERR_INVALID_PARAMETER);
    if (d->capturing) RETURN(ERR_CAPTURE_RUNNING);
    int result = ERR_SUCCESS, w, h;
    const char *platen = getenv("RS_SDK_PLATEN");
    if (testType == 1 && platen && *platen) {
        unsigned char *image = read_pgm(platen, &w, &h);
        if (!image) RETURN(ERR_PLATEN_FILE);
        for (size_t i = 0; i < (size_t)w * h && result == ERR_SUCCESS; i++)
            if (image[i] < DARK) result = ERR_SENSOR_DIRTY;
        free(image);
    }
    say("%s self test: %s", testType ? "dirt" : "illumination", result ? "failed" : "passed");
    RETURN(result);
}

/* ---- view window and overlays (recorded, not drawn) ---- */

int RS_SetViewWindow2(int deviceHandle, void *window, RECT rect, int autoContrast)
{
    DEVICE(deviceHandle);
    d->window = window;
    d->windowRect = rect;
    say("view window %p, area (%d,%d)-(%d,%d), auto contrast %s", window, rect.left, rect.top,
        rect.right, rect.bottom, autoContrast ? "on" : "off");
    RETURN(ERR_SUCCESS);
}

int RS_StopViewWindow(int deviceHandle)
{
    DEVICE(deviceHandle);
    d->window = NULL;
    RETURN(ERR_SUCCESS);
}

static int add_overlay(int deviceHandle, int *overlayHandle, const char *format, ...)
{
    DEVICE(deviceHandle);
    if (d->overlayCount == MAX_OVERLAYS) RETURN(ERR_TOO_MANY_OVERLAYS);
    Overlay *o = &d->overlays[d->overlayCount++];
    va_list args;
    va_start(args, format);
    vsnprintf(o->what, sizeof o->what, format, args);
    va_end(args);
    o->handle = *overlayHandle = nextOverlay++;
    o->shown = 0;
    say("overlay %d added: %s", o->handle, o->what);
    RETURN(ERR_SUCCESS);
}

int RS_AddOverlayText(int deviceHandle, const RSOverlayText *t, int *overlayHandle)
{
    return add_overlay(deviceHandle, overlayHandle, "text \"%.128s\" at (%d,%d), align %d, %d pt, colour %06X, font \"%.32s\"",
                       t->text, t->pos.x, t->pos.y, t->alignment, t->fontSize, t->color, t->fontName);
}

int RS_AddOverlayCross(int deviceHandle, const RSOverlayCross *c, int *overlayHandle)
{
    return add_overlay(deviceHandle, overlayHandle, "cross at (%d,%d), range %d x %d, width %d, colour %06X",
                       c->centerPos.x, c->centerPos.y, c->rangeX, c->rangeY, c->width, c->color);
}

int RS_AddOverlayLine(int deviceHandle, const RSOverlayLine *l, int *overlayHandle)
{
    return add_overlay(deviceHandle, overlayHandle, "line (%d,%d)-(%d,%d), width %d, colour %06X",
                       l->startPos.x, l->startPos.y, l->endPos.x, l->endPos.y, l->width, l->color);
}

int RS_AddOverlayQuadrangle(int deviceHandle, const RSOverlayQuadrangle *q, int *overlayHandle)
{
    return add_overlay(deviceHandle, overlayHandle,
                       "quadrangle (%d,%d) (%d,%d) (%d,%d) (%d,%d), width %d, colour %06X",
                       q->pos[0].x, q->pos[0].y, q->pos[1].x, q->pos[1].y, q->pos[2].x, q->pos[2].y,
                       q->pos[3].x, q->pos[3].y, q->width, q->color);
}

int RS_ShowOverlay(int overlayHandle, int show)
{
    pthread_mutex_lock(&lock);
    for (int i = 0; i < MAX_DEVICES; i++)
        for (int j = 0; devices[i].open && j < devices[i].overlayCount; j++)
            if (devices[i].overlays[j].handle == overlayHandle) {
                devices[i].overlays[j].shown = show != 0;
                say("overlay %d %s", overlayHandle, show ? "shown" : "hidden");
                RETURN(ERR_SUCCESS);
            }
    RETURN(ERR_OVERLAY_NOT_FOUND);
}

int RS_ShowAllOverlay(int deviceHandle, int show)
{
    DEVICE(deviceHandle);
    for (int j = 0; j < d->overlayCount; j++) d->overlays[j].shown = show != 0;
    say("all %d overlay(s) %s", d->overlayCount, show ? "shown" : "hidden");
    RETURN(ERR_SUCCESS);
}

int RS_RemoveAllOverlay(int deviceHandle)
{
    DEVICE(deviceHandle);
    say("all %d overlay(s) removed", d->overlayCount);
    d->overlayCount = 0;
    RETURN(ERR_SUCCESS);
}

/* ---- keys, LEDs, sound and display ---- */

int RS_SetActiveKey(int deviceHandle, unsigned keyMask)
{
    DEVICE(deviceHandle);
    if (keyMask > 255) RETURN(ERR_INVALID_PARAMETER);
    d->activeKeys = keyMask;
    RETURN(ERR_SUCCESS);
}

int RS_RegisterKeypadCallback(int deviceHandle, KeyCallback callback)
{
    DEVICE(deviceHandle);
    d->keypad = callback;
    RETURN(ERR_SUCCESS);
}

int RS_GetKeyStatus(int deviceHandle, unsigned *keyStatus)
{
    DEVICE(deviceHandle);
    *keyStatus = d->keyStatus;
    RETURN(ERR_SUCCESS);
}

typedef struct { KeyCallback callback; int handle; unsigned key; } KeyPress;

static void *key_thread(void *arg)
{
    KeyPress *press = arg;
    press->callback(press->handle, press->key);
    free(press);
    return NULL;
}

/* For tests and tries: a press of a device key. The keypad callback is called, from the device's
 * own thread as a real device would, when the key is active. */
int RS_StandInPressKey(int deviceHandle, unsigned keyCode)
{
    DEVICE(deviceHandle);
    d->keyStatus = keyCode;
    say("key %u pressed", keyCode);
    if ((keyCode & d->activeKeys) && d->keypad) {
        KeyPress *press = malloc(sizeof *press);
        *press = (KeyPress){d->keypad, deviceHandle, keyCode};
        pthread_t thread;
        pthread_create(&thread, NULL, key_thread, press);
        pthread_detach(thread);
    }
    RETURN(ERR_SUCCESS);
}

int RS_Beep(int deviceHandle, int beepPattern)
{
    DEVICE(deviceHandle);
    if (beepPattern < 0 || beepPattern > 2) RETURN(ERR_INVALID_PARAMETER);
    if (beepPattern)
        say("beep: pattern %d", beepPattern);
    else
        say("beep: none");
    RETURN(ERR_SUCCESS);
}

static const char *COLOURS[] = {"green", "red", "yellow"};

int RS_SetModeLED(int deviceHandle, int ledIndex, int ledOn)
{
    static const char *names[] = {"all", "left", "right", "thumb", "roll", "power"};
    DEVICE(deviceHandle);
    if (ledIndex < 0 || ledIndex > 5) RETURN(ERR_INVALID_PARAMETER);
    for (int i = 0; i < 6; i++)
        if (ledIndex == 0 || i == ledIndex) d->modeLED[i] = ledOn ? 0 : -1;
    say("mode LED %s %s", names[ledIndex], ledOn ? "on" : "off");
    RETURN(ERR_SUCCESS);
}

int RS_SetFingerLED(int deviceHandle, int fingerIndex, int color, int ledOn)
{
    DEVICE(deviceHandle);
    if (fingerIndex < 0 || fingerIndex > 10 || (ledOn && (color < 0 || color > 2)))
        RETURN(ERR_INVALID_PARAMETER);
    for (int i = 0; i < 11; i++)
        if (fingerIndex == 0 || i == fingerIndex) d->fingerLED[i] = ledOn ? color : -1;
    if (ledOn)
        say("finger LED %d %s", fingerIndex, COLOURS[color]);
    else
        say("finger LED %d off", fingerIndex);
    RETURN(ERR_SUCCESS);
}

int RS_SetStatusLED(int deviceHandle, int color, int ledOn)
{
    DEVICE(deviceHandle);
    if (ledOn && (color < 0 || color > 2)) RETURN(ERR_INVALID_PARAMETER);
    d->statusLED = ledOn ? color : -1;
    if (ledOn)
        say("status LED %s", COLOURS[color]);
    else
        say("status LED off");
    RETURN(ERR_SUCCESS);
}

static unsigned read_le32(const unsigned char *p)
{
    return p[0] | p[1] << 8 | p[2] << 16 | (unsigned)p[3] << 24;
}

int RS_PlayWave(int deviceHandle, const unsigned char *data, int size)
{
    DEVICE(deviceHandle);
    if (!data || size < 12 || memcmp(data, "RIFF", 4) || memcmp(data + 8, "WAVE", 4))
        RETURN(ERR_INVALID_WAVE);
    unsigned byteRate = 0, soundBytes = 0;
    int found = 0;
    for (long at = 12; at + 8 <= size; at += 8 + ((read_le32(data + at + 4) + 1) & ~1u)) {
        unsigned length = read_le32(data + at + 4);
        if (!memcmp(data + at, "fmt ", 4) && length >= 16 && at + 8 + 16 <= size)
            byteRate = read_le32(data + at + 16);
        if (!memcmp(data + at, "data", 4)) {
            soundBytes = length;
            found = 1;
            break;
        }
    }
    if (!found || !byteRate) RETURN(ERR_INVALID_WAVE);
    say("wave played: %u bytes of sound, %.2f s", soundBytes, (double)soundBytes / byteRate);
    RETURN(ERR_SUCCESS);
}

int RS_ResetLCD(int deviceHandle)
{
    DEVICE(deviceHandle);
    say("LCD reset");
    RETURN(ERR_SUCCESS);
}
