/*
 * Stand-in for the game process that Skyline edits. It is not the game: it is a process named
 * halo2, linked non-PIE so that its main module's base (__executable_start) fits a 32-bit
 * Integer, whose memory image holds the values Skyline reads and writes at the game's offsets
 * from that base. It prints a line whenever one of those values changes.
 *
 * Usage: halo2 [MAP_NAME [SLOT]]   (defaults: Lockout 10752032)
 * MAP_NAME is kept in UTF-16 at base+9925484; base+SLOT holds a 32-bit pointer P into the image
 * with the first-person field of view at P+976.
 */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/prctl.h>
#include <unistd.h>

#define FOV_3P_OFFSET 4274048
#define VIEW_OFFSET 4883614
#define HEIGHT_OFFSET 4883644
#define MAP_NAME_OFFSET 9925484
#define FOV_1P_FROM_POINTER 976

extern char __executable_start[];
char image[12 << 20]; /* not static: other processes write it, so every read must load it */

static char *at(long offset)
{
    char *p = __executable_start + offset;
    if (p < image || p + 4 > image + sizeof image) {
        fprintf(stderr, "halo2: offset %ld lies outside the memory image\n", offset);
        exit(1);
    }
    return p;
}

static float get(char *p) { float f; memcpy(&f, p, 4); return f; }
static void set(char *p, float f) { memcpy(p, &f, 4); }

int main(int argc, char **argv)
{
    const char *map_name = argc > 1 ? argv[1] : "Lockout";
    long slot = argc > 2 ? atol(argv[2]) : 10752032;
    char *pointer_target = image + 4096;
    uint32_t pointer = (uint32_t)(uintptr_t)pointer_target;
    struct { const char *name; char *where; float last; } values[] = {
        {"view", at(VIEW_OFFSET), 0}, {"height", at(HEIGHT_OFFSET), 0},
        {"fov_3p", at(FOV_3P_OFFSET), 0}, {"fov_1p", pointer_target + FOV_1P_FROM_POINTER, 0},
    };

    prctl(PR_SET_PTRACER, PR_SET_PTRACER_ANY, 0, 0, 0); /* let Skyline reach this memory */
    for (size_t i = 0; map_name[i] && i < 32; i++) /* UTF-16LE, ASCII names */
        at(MAP_NAME_OFFSET)[2 * i] = map_name[i];
    memcpy(at(slot), &pointer, 4);
    set(values[0].where, -459595860410368.0f); /* the first-person view value */
    set(values[1].where, 0);
    set(values[2].where, 1.2217305f);
    set(values[3].where, 1.2217305f);

    printf("halo2 stand-in: pid %d, base %lu, map %s, slot %ld\n", (int)getpid(),
           (unsigned long)(uintptr_t)__executable_start, map_name, slot);
    for (size_t i = 0; i < 4; i++) {
        values[i].last = get(values[i].where);
        printf("%s %g\n", values[i].name, values[i].last);
    }
    fflush(stdout);
    for (;;) {
        usleep(10000);
        for (size_t i = 0; i < 4; i++) {
            float now = get(values[i].where);
            if (memcmp(&now, &values[i].last, 4) != 0) {
                values[i].last = now;
                printf("%s %g\n", values[i].name, now);
                fflush(stdout);
            }
        }
    }
}
