/*
 * Stand-in for the game (not the game): a plain native process named "haloce" that holds a memory
 * image where the game keeps its tag index, so that the editor has memory to read and write.
 *
 *   haloce IMAGE [ADDRESS]
 *
 * Copies IMAGE's bytes into read-write memory mapped at ADDRESS (default 0x40440000, where the
 * editor looks for the tag index), prints one line once ready, and waits until it is ended.
 */
#include <stdio.h>
#include <stdlib.h>
#include <sys/mman.h>
#include <unistd.h>

int main(int argc, char **argv)
{
    if (argc < 2) {
        fprintf(stderr, "usage: haloce IMAGE [ADDRESS]\n");
        return 2;
    }
    unsigned long address = argc > 2 ? strtoul(argv[2], NULL, 0) : 0x40440000UL;
    FILE *image = fopen(argv[1], "rb");
    if (image == NULL) {
        perror(argv[1]);
        return 1;
    }
    fseek(image, 0, SEEK_END);
    long size = ftell(image);
    rewind(image);
    char *memory = mmap((void *)address, size > 0 ? size : 1, PROT_READ | PROT_WRITE,
                        MAP_PRIVATE | MAP_ANONYMOUS | MAP_FIXED_NOREPLACE, -1, 0);
    if (memory == MAP_FAILED || fread(memory, 1, size, image) != (size_t)size) {
        perror("haloce");
        return 1;
    }
    fclose(image);
    printf("haloce: %ld bytes of %s at %p\n", size, argv[1], (void *)memory);
    fflush(stdout);
    for (;;)
        pause();
}
