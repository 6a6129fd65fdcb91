/*
 * Stand-in for the instrument and its USB driver csrusb.dll.
 *
 * The instrument cannot be had here, so this small native library takes its place: Mono loads
 * libcsrusb.so for "csrusb.dll" and calls the five functions that UsbCommunicate.vb declares.
 * It speaks the packet format that UsbCommunicate.vb builds and parses, keeps a parameter table
 * under the IDs of Command.vb (CMD_ID, and CMD_ID_V1 or CMD_ID_V2 by its command map) and
 * computes its answers from what it was told.
 *
 * Settings (environment variables):
 *   CSRUSB_CMDMAP     command map the device reports, 1 or 2 (default 2)
 *   CSRUSB_STATE      file that the EEPROM-save commands write and USBDrv_Init reads back
 *                     (default csrusb.state in the working directory)
 *   CSRUSB_UNPLUGGED  path of a file; while that file exists USBDrv_Init, USBDrv_Write and
 *                     USBDrv_Read fail, as with the instrument unplugged; plugged in again, it
 *                     starts up idle
 *   CSRUSB_CHUNK      the most bytes one USBDrv_Read hands over (default: a whole packet); the
 *                     rest of a longer packet comes with the next reads
 */
#include <pthread.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>
#include <unistd.h>

/* reply codes (Command.vb CMD_ERR) */
enum { NORMAL = 0, INVALID_OPERATION = 1, INVALID_ADDRESS = 2, INVALID_PARAM = 3,
       PKT_SMALL = 0x10, PKT_INVALID_TYPE = 0x12, ANS_ID_EEP_WR_ERR = 0x31 };

/* the parameters, each with its ID under map 1 (CMD_ID_V1) and map 2 (CMD_ID_V2); -1 = none */
enum { CHK_Y_AD, Y_CALIB, Y_CALIB_ZERO, Y_CALIB_FULL, Y_ACC_MEAS, CHK_Z_AD, Z_CALIB,
       Z_CALIB_ZERO, Z_CALIB_FULL, Z_ACC_MEAS, MOT_STOP, MOT_EM_STOP, Y_ACC_VAL, Z_ACC_VAL,
       IN_SEN_CALIB, MEAS_MODE, CUR_SENSOR, Y_FACTOR, Z_FACTOR, TEST_DIST, SAMP_SPEED,
       Y_AXIS_SPD, Z_AXIS_SPD, Y_FULL_SCALE, Z_FULL_SCALE, Z_STA_LOD, Z_END_LOD, EL_COFF_MEAS,
       EL_COFF_VAL, HR_CORR1, HR_CORR2, WRITE_EEP, SEN_CHECK, LOAD_CONST, CALIB_DATE,
       MEAS_START, MEAS_END_FLAG, TOUCH_LEVEL, SMPL_FREQ, SEN_SERIAL, SAV_SEN_SERIAL, NPARAM };

static const int id_v1[NPARAM] = { 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40, 41, 42, 43, -1,
    45, 46, 47, 48, 49, 51, 52, 53, 54, 55, 56, 57, 58, 59, 50, 62, 60, 61, 111, 70, 80, 85,
    106, 108, -1, -1 };
static const int id_v2[NPARAM] = { 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29,
    30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40, 41, 42, 43, 44, 45, 46, 47, 48, 49, 50, 51,
    52, 53, 54, 55 };

static const int samp_speed[6] = { 15, 30, 60, 120, 240, 480 };   /* PublicModule.SampSpeed */

#define NSENSOR 6            /* sensors 1 to 5 */
#define MAX_SAMPLES 84       /* 8 + 84 * 12 + 4 bytes stays within a 1024-byte chunk */
#define BUSY_POLLS 3         /* polls that an accumulation or spring-constant run stays busy */

/* what the EEPROM keeps */
static struct {
    int val[NPARAM];
    int serial;
    int y_zero[NSENSOR], y_full[NSENSOR], z_zero[NSENSOR], z_full[NSENSOR];
    int sen_serial[NSENSOR];
} st;

static int cmd_map = 2;
static int chunk;
static int unlock;           /* serial-number unlock sequence: writes &HA500, &HA501, &HA502 */
static int y_busy, z_busy, el_busy, y_acc, z_acc;
static volatile int measuring;
static pthread_t meas_thread;
static int meas_thread_live;

/* packets waiting to be read, one packet per USBDrv_Read */
typedef struct Packet { struct Packet *next; int len; int data; unsigned char buf[1024]; } Packet;
static Packet *q_head, *q_tail;
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;

static int sensor(void) { int s = st.val[CUR_SENSOR]; return (s >= 1 && s <= 5) ? s : 1; }
static int noise(int amp) { return rand() % (2 * amp + 1) - amp; }

static void put_be(unsigned char *p, int v, int n) { for (int i = n - 1; i >= 0; i--, v >>= 8) p[i] = v & 0xff; }

static void enqueue(const unsigned char *buf, int len, int data)
{
    Packet *p = calloc(1, sizeof *p);
    memcpy(p->buf, buf, len);
    p->len = len;
    p->data = data;
    if (q_tail) q_tail->next = p; else q_head = p;
    q_tail = p;
}

static void drop_data_packets(void)
{
    Packet **pp = &q_head;
    q_tail = NULL;
    while (*pp) {
        if ((*pp)->data) { Packet *d = *pp; *pp = d->next; free(d); }
        else { q_tail = *pp; pp = &(*pp)->next; }
    }
}

static const char *state_path(void) { const char *p = getenv("CSRUSB_STATE"); return p && *p ? p : "csrusb.state"; }

static void defaults(void)
{
    memset(&st, 0, sizeof st);
    st.val[MEAS_MODE] = 0;     st.val[CUR_SENSOR] = 1;    st.val[Y_FACTOR] = 1;
    st.val[Z_FACTOR] = 1;      st.val[TEST_DIST] = 2;     st.val[SAMP_SPEED] = 3;
    st.val[Y_AXIS_SPD] = 100;  st.val[Z_AXIS_SPD] = 50;   st.val[Y_FULL_SCALE] = 10;
    st.val[Z_FULL_SCALE] = 20; st.val[Z_STA_LOD] = 0;     st.val[Z_END_LOD] = 1000;
    st.val[HR_CORR1] = 65536;  st.val[HR_CORR2] = 0;      st.val[SEN_CHECK] = 1;
    st.serial = 53120;
    for (int s = 1; s < NSENSOR; s++) {
        st.y_zero[s] = 100 + 10 * s;  st.y_full[s] = st.y_zero[s] + 16000;
        st.z_zero[s] = 200 + 10 * s;  st.z_full[s] = st.z_zero[s] + 16000;
        st.sen_serial[s] = 1000 + s;
    }
}

static int save_state(void)
{
    FILE *f = fopen(state_path(), "w");
    if (!f) return ANS_ID_EEP_WR_ERR;
    const int *v = (const int *)&st;
    for (size_t i = 0; i < sizeof st / sizeof(int); i++) fprintf(f, "%d\n", v[i]);
    return fclose(f) == 0 ? NORMAL : ANS_ID_EEP_WR_ERR;
}

static void load_state(void)
{
    FILE *f = fopen(state_path(), "r");
    defaults();
    if (!f) return;
    int *v = (int *)&st;
    for (size_t i = 0; i < sizeof st / sizeof(int); i++)
        if (fscanf(f, "%d", &v[i]) != 1) { defaults(); break; }
    fclose(f);
}

/* the A/D reading of an axis at rest: the sensor's stored zero and a little noise */
static int rest_ad(int zero) { return zero + noise(3); }

static void sleep_ms(int ms) { struct timespec t = { ms / 1000, (ms % 1000) * 1000000L }; nanosleep(&t, NULL); }

/* Streams one run: samples in real time at the sampling rate for distance / speed seconds,
   then the end word 128 and end cause 4; a hardness run sends only the end word 64. */
static void *run_measurement(void *arg)
{
    (void)arg;
    unsigned char buf[1024];
    int s = sensor(), mode = st.val[MEAS_MODE];
    if (mode == 1) {
        sleep_ms(500);
        /* raw hardness from the load step, corrected by the HR constants (65536 = 1.0) */
        double raw = (st.val[Z_END_LOD] - st.val[Z_STA_LOD]) / 100.0 * 4.0 + noise(20) / 100.0;
        double hr = raw * st.val[HR_CORR1] / 65536.0 + st.val[HR_CORR2] / 65536.0;
        int word = (int)(hr * 100 + (hr < 0 ? -0.5 : 0.5));
        memset(buf, 0, 12);
        put_be(buf, 12, 2); put_be(buf + 2, 8, 2); put_be(buf + 6, 1, 2);
        buf[8] = 64; put_be(buf + 10, word, 2);
        pthread_mutex_lock(&lock);
        if (measuring) { enqueue(buf, 12, 1); st.val[MEAS_END_FLAG] = 4; measuring = 0; }
        pthread_mutex_unlock(&lock);
        return NULL;
    }
    int rate = samp_speed[(st.val[SAMP_SPEED] >= 1 && st.val[SAMP_SPEED] <= 6) ? st.val[SAMP_SPEED] - 1 : 0];
    int spd = st.val[Y_AXIS_SPD] > 0 ? st.val[Y_AXIS_SPD] : 1;
    int total = (rate * st.val[TEST_DIST] * 100 + spd / 2) / spd;
    double sta = st.val[Z_STA_LOD] / 100.0, end = mode == 2 ? sta : st.val[Z_END_LOD] / 100.0;
    double zspan = st.z_full[s] - st.z_zero[s], yspan = st.y_full[s] - st.y_zero[s];
    double zfs = st.val[Z_FULL_SCALE] > 0 ? st.val[Z_FULL_SCALE] : 1;
    double yfs = st.val[Y_FULL_SCALE] > 0 ? st.val[Y_FULL_SCALE] : 1;
    struct timespec t0, now;
    clock_gettime(CLOCK_MONOTONIC, &t0);
    int sent = 0;
    while (measuring) {
        sleep_ms(50);
        clock_gettime(CLOCK_MONOTONIC, &now);
        double elapsed = (now.tv_sec - t0.tv_sec) + (now.tv_nsec - t0.tv_nsec) / 1e9;
        int due = (int)(elapsed * rate);
        if (due > total) due = total;
        while (sent < due || (sent == total && measuring)) {
            int k = due - sent > MAX_SAMPLES ? MAX_SAMPLES : due - sent;
            int last = sent + k == total, words = 3 * k + last, len = 8 + 4 * words;
            memset(buf, 0, len);
            put_be(buf, len, 2); put_be(buf + 2, 8, 2); put_be(buf + 6, words, 2);
            for (int i = 0; i < k; i++) {
                double f = total > 1 ? (double)(sent + i) / (total - 1) : 1.0;
                double load = sta + (end - sta) * f;                       /* kgf */
                double stress = load * (0.3 + 0.05 * f) + noise(10) / 1000.0;
                int z = (int)(load / zfs * zspan) + noise(4);
                int y = (int)(stress / yfs * yspan) + noise(4);
                int ae = (int)(load * 20 * f) + abs(noise(15));
                unsigned char *w = buf + 8 + 12 * i;
                put_be(w + 2, z, 2); put_be(w + 6, y, 2); put_be(w + 10, ae, 2);
            }
            if (last) buf[8 + 12 * k] = 128;
            pthread_mutex_lock(&lock);
            if (measuring) {
                enqueue(buf, len, 1);
                if (last) { st.val[MEAS_END_FLAG] = 4; measuring = 0; }
            }
            pthread_mutex_unlock(&lock);
            sent += k;
            if (last) break;
        }
    }
    return NULL;
}

static int param_of(int id)
{
    for (int p = 0; p < NPARAM; p++)
        if ((cmd_map == 1 ? id_v1[p] : id_v2[p]) == id) return p;
    return -1;
}

/* a read: the value of an ID, or an error code */
static int do_read(int id, int *value)
{
    int s = sensor(), p;
    switch (id) {
    case 0: *value = 1000; return NORMAL;             /* SYSTEM: device type */
    case 1: *value = 0x0105; return NORMAL;           /* VERSION */
    case 2: *value = 20240401; return NORMAL;         /* REL_DATE */
    case 3: *value = cmd_map; return NORMAL;          /* CMD_MAP */
    case 4: *value = st.serial; return NORMAL;        /* SERIAL */
    }
    if (id < 15 || (p = param_of(id)) < 0) return INVALID_ADDRESS;
    switch (p) {
    case CHK_Y_AD: *value = rest_ad(st.y_zero[s]); break;
    case CHK_Z_AD: *value = rest_ad(st.z_zero[s]); break;
    case Y_CALIB_ZERO: *value = st.y_zero[s]; break;
    case Y_CALIB_FULL: *value = st.y_full[s]; break;
    case Z_CALIB_ZERO: *value = st.z_zero[s]; break;
    case Z_CALIB_FULL: *value = st.z_full[s]; break;
    case Y_ACC_MEAS: *value = y_busy > 0 ? y_busy-- : 0; break;
    case Z_ACC_MEAS: *value = z_busy > 0 ? z_busy-- : 0; break;
    case Y_ACC_VAL: *value = y_acc; break;
    case Z_ACC_VAL: *value = z_acc; break;
    case EL_COFF_MEAS: *value = el_busy > 0 ? el_busy-- : 0; break;
    case MEAS_START: *value = measuring; break;
    case SEN_SERIAL: *value = st.sen_serial[s]; break;
    default: *value = st.val[p];
    }
    return NORMAL;
}

/* the average of eight rest readings, as an accumulation run gives */
static int accumulate(int zero) { int sum = 0; for (int i = 0; i < 8; i++) sum += rest_ad(zero); return sum / 8; }

static int in_range(int v, int lo, int hi) { return v >= lo && v <= hi; }

/* a write: stores the value or runs the command; returns the reply code */
static int do_write(int id, int value)
{
    int s = sensor(), p;
    if (id == 4) {                                    /* SERIAL, behind its unlock sequence */
        if (value == 0xA500 + unlock && unlock < 3) { unlock++; return NORMAL; }
        if (unlock == 3) { unlock = 0; st.serial = value; return save_state(); }
        unlock = 0;
        return INVALID_OPERATION;
    }
    if (id < 15) return INVALID_OPERATION;            /* the system IDs are read-only */
    if ((p = param_of(id)) < 0) return INVALID_ADDRESS;
    switch (p) {
    case CHK_Y_AD: case CHK_Z_AD: case Y_CALIB_ZERO: case Y_CALIB_FULL: case Z_CALIB_ZERO:
    case Z_CALIB_FULL: case Y_ACC_VAL: case Z_ACC_VAL: case EL_COFF_VAL: case SEN_CHECK:
    case MEAS_END_FLAG:
        return INVALID_OPERATION;
    case Y_CALIB: case Z_CALIB: {                     /* 1 zero, 2 full, 3 save */
        int *zero = p == Y_CALIB ? &st.y_zero[s] : &st.z_zero[s];
        int *full = p == Y_CALIB ? &st.y_full[s] : &st.z_full[s];
        int factor = st.val[p == Y_CALIB ? Y_FACTOR : Z_FACTOR];
        if (value == 1) { int span = *full - *zero; *zero = rest_ad(*zero); *full = *zero + span; }
        else if (value == 2) *full = *zero + 16000 / (factor > 0 ? factor : 1) + noise(3);
        else if (value == 3) return save_state();
        else return INVALID_PARAM;
        return NORMAL;
    }
    case Y_ACC_MEAS: y_busy = BUSY_POLLS; y_acc = accumulate(st.y_zero[s]); return NORMAL;
    case Z_ACC_MEAS: z_busy = BUSY_POLLS; z_acc = accumulate(st.z_zero[s]); return NORMAL;
    case EL_COFF_MEAS:
        el_busy = BUSY_POLLS;
        /* counts of the load sensor per kgf of its full scale */
        st.val[EL_COFF_VAL] = (st.z_full[s] - st.z_zero[s]) / (st.val[Z_FULL_SCALE] > 0 ? st.val[Z_FULL_SCALE] : 1);
        return NORMAL;
    case CUR_SENSOR: if (!in_range(value, 1, 5)) return INVALID_PARAM; break;
    case SAMP_SPEED: if (!in_range(value, 1, 6)) return INVALID_PARAM; break;
    case MEAS_MODE: if (!in_range(value, 0, 2)) return INVALID_PARAM; break;
    case WRITE_EEP: case SAV_SEN_SERIAL: return save_state();
    case SEN_SERIAL: st.sen_serial[s] = value; return NORMAL;
    case MEAS_START:
        if (value == 1 && !measuring) {
            if (meas_thread_live) { pthread_mutex_unlock(&lock); pthread_join(meas_thread, NULL); pthread_mutex_lock(&lock); }
            measuring = 1;
            st.val[MEAS_END_FLAG] = 0;
            meas_thread_live = pthread_create(&meas_thread, NULL, run_measurement, NULL) == 0;
        } else if (value == 0 && measuring) {
            measuring = 0;
            st.val[MEAS_END_FLAG] = 16;               /* user stop */
            drop_data_packets();
        }
        return NORMAL;
    }
    st.val[p] = value;
    return NORMAL;
}

static int unplugged(void)
{
    const char *path = getenv("CSRUSB_UNPLUGGED");
    return path && *path && access(path, F_OK) == 0;
}

int USBDrv_Init(void)
{
    if (unplugged()) return 0;
    const char *map = getenv("CSRUSB_CMDMAP"), *size = getenv("CSRUSB_CHUNK");
    pthread_mutex_lock(&lock);
    cmd_map = map && atoi(map) == 1 ? 1 : 2;
    chunk = size ? atoi(size) : 0;
    measuring = 0;
    drop_data_packets();
    load_state();
    srand((unsigned)time(NULL));
    pthread_mutex_unlock(&lock);
    return 1;
}

int USBDrv_Open(void) { return 1; }

int USBDrv_Close(void) { return 1; }

/* One command packet in, one reply packet queued: [0] 9, [1] 2, [2] tag = ID, [3..4] code,
   [5..8] value. */
int USBDrv_Write(const unsigned char *buf, int len, int *written)
{
    unsigned char reply[9] = { 9, 2 };
    int code, value = 0, id = len >= 6 ? buf[4] << 8 | buf[5] : 0;
    if (unplugged()) return 0;
    pthread_mutex_lock(&lock);
    if (len < 8 || buf[0] != len) code = PKT_SMALL;
    else if (buf[1] != 1) code = PKT_INVALID_TYPE;
    else if (buf[3] == 0) code = do_read(id, &value);
    else if (buf[3] == 1 && len >= 12) {
        value = (int)((unsigned)buf[8] << 24 | buf[9] << 16 | buf[10] << 8 | buf[11]);
        code = do_write(id, value);
    } else code = INVALID_OPERATION;
    reply[2] = id & 0xff;
    put_be(reply + 3, code, 2);
    put_be(reply + 5, value, 4);
    enqueue(reply, 9, 0);
    pthread_mutex_unlock(&lock);
    *written = len;
    return 1;
}

/* Fills the caller's buffer with the next pending packet, or its next chunk, or reports 0 bytes. */
int USBDrv_Read(unsigned char *buf, int len, int *read)
{
    *read = 0;
    if (unplugged()) return 0;
    pthread_mutex_lock(&lock);
    Packet *p = q_head;
    if (chunk > 0 && chunk < len) len = chunk;
    if (p && p->len > len) {
        *read = len;
        memcpy(buf, p->buf, len);
        p->len -= len;
        memmove(p->buf, p->buf + len, p->len);
    } else if (p) {
        q_head = p->next;
        if (!q_head) q_tail = NULL;
        *read = p->len;
        memcpy(buf, p->buf, *read);
        free(p);
    }
    pthread_mutex_unlock(&lock);
    return 1;
}
