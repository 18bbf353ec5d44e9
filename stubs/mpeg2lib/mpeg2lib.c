/* Stand-in for mpeg2lib.dll, the decoder behind MPEG2Decoder.vb, with only the calls Muxxi makes,
 * under plain names: the dllmap in Muxxi.exe.config (App.config) maps mpeg2lib.dll to
 * libmpeg2lib.so and the decorated names of the Declare lines to these. The decoding is handed on to Debian's libmpeg2; each
 * frame comes back as 24-bit pixels in B, G, R order with the bottom row first, as a Windows DIB
 * holds them (MPEG2Decoder flips the Bitmap it copies them into). One file is open at a time. */
#include <stdio.h>
#include <stdint.h>
#include <stdlib.h>
#include <string.h>
#include <mpeg2dec/mpeg2.h>
#include <mpeg2dec/mpeg2convert.h>

typedef struct { int64_t Size; int64_t Position; int32_t Frame; int32_t VideoPTS; } VideoFileInfo;
typedef struct { int32_t Width; int32_t Height; double FPS; int32_t AspectRatio; } VideoFrameInfo;

static FILE *file;
static int64_t size, frame;
static int aspect, seeking;
static mpeg2dec_t *decoder;
static mpeg2_sequence_t sequence; /* the last sequence header, kept over a seek */
static uint8_t buffer[4096], *picture;

static void close_file(void)
{
    if (decoder) mpeg2_close(decoder);
    if (file) fclose(file);
    free(picture);
    decoder = NULL; file = NULL; picture = NULL;
}

void CloseMPEG2File(void) { close_file(); }

/* Decodes up to the next state of interest; 0 at the end of the file. */
static int parse(mpeg2_state_t want)
{
    for (;;) {
        mpeg2_state_t state = mpeg2_parse(decoder);
        if (state == STATE_BUFFER) {
            size_t n = fread(buffer, 1, sizeof buffer, file);
            if (n == 0) return 0;
            mpeg2_buffer(decoder, buffer, buffer + n);
        } else if (state == STATE_SEQUENCE) {
            sequence = *mpeg2_info(decoder)->sequence;
            mpeg2_convert(decoder, mpeg2convert_bgr24, NULL);
            if (want == STATE_SEQUENCE) return 1;
        } else if ((state == STATE_SLICE || state == STATE_END || state == STATE_INVALID_END)
                   && mpeg2_info(decoder)->display_fbuf && want == STATE_SLICE) {
            /* After a seek, the pictures shown before its first I picture lack their references. */
            if (seeking && (mpeg2_info(decoder)->display_picture->flags & PIC_MASK_CODING_TYPE) != PIC_FLAG_CODING_TYPE_I)
                continue;
            seeking = 0;
            frame++;
            return 1;
        }
    }
}

/* Opens the file at offset and reads up to its first sequence header; 0 where it holds none. */
int OpenMPEG2File(const char *filename, int64_t offset, int64_t length)
{
    (void)length;
    close_file();
    if (!(file = fopen(filename, "rb"))) return 0;
    fseeko(file, 0, SEEK_END);
    size = ftello(file);
    /* The aspect ratio code of the first sequence header (ISO 13818-2, table 6-3). */
    uint8_t head[65536];
    fseeko(file, offset, SEEK_SET);
    size_t n = fread(head, 1, sizeof head, file);
    aspect = 0;
    for (size_t i = 0; i + 8 <= n; i++)
        if (head[i] == 0 && head[i + 1] == 0 && head[i + 2] == 1 && head[i + 3] == 0xB3) { aspect = head[i + 7] >> 4; break; }
    fseeko(file, offset, SEEK_SET);
    decoder = mpeg2_init();
    frame = 0;
    if (!decoder || !parse(STATE_SEQUENCE)) { close_file(); return 0; }
    return 1;
}

void GetMPEG2FileInfo(VideoFileInfo *info)
{
    info->Size = size;
    info->Position = decoder ? ftello(file) - mpeg2_getpos(decoder) : 0;
    info->Frame = (int32_t)frame;
    info->VideoPTS = 0;
}

void GetMPEG2FrameInfo(VideoFrameInfo *info)
{
    if (!decoder) { memset(info, 0, sizeof *info); return; }
    info->Width = sequence.width;
    info->Height = sequence.height;
    info->FPS = 27000000.0 / sequence.frame_period;
    info->AspectRatio = aspect;
}

/* Only 24-bit pixels (1) are delivered. */
void SetMPEG2PixelFormat(int format) { (void)format; }

/* The next frame; at the end of the file the last one again. */
uint8_t *GetMPEG2Frame(void)
{
    if (!decoder) return NULL;
    const mpeg2_info_t *info = mpeg2_info(decoder);
    int width = sequence.width, height = sequence.height, row = width * 3;
    if (!picture) picture = calloc((size_t)row, height);
    if (parse(STATE_SLICE))
        for (int y = 0; y < height; y++)
            memcpy(picture + (size_t)(height - 1 - y) * row, info->display_fbuf->buf[0] + (size_t)y * row, row);
    return picture;
}

void SkipMPEG2Frames(int frames)
{
    while (decoder && frames-- > 0 && parse(STATE_SLICE)) {}
}

/* Goes on decoding from the byte position: the decoder drops the pictures it holds, starts again at
 * the next sequence header there and hands out no frame before that sequence's first I picture. */
void MPEG2Seek(int64_t position)
{
    if (!decoder) return;
    fseeko(file, position, SEEK_SET);
    mpeg2_reset(decoder, 1);
    seeking = 1;
    mpeg2_buffer(decoder, buffer, buffer);
}
