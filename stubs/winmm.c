/* Stand-in for Windows' winmm.dll mixer API (loaded by Mono as libwinmm.so): one mixer with one
 * speakers destination line that holds a volume control (0 to 65535) and a mute control. The
 * level and the mute flag live in mixer.state in the working directory ("42000 0"), read on each
 * get and rewritten on each set; a missing file reads as level 0, not muted. */
#include <stdio.h>
#include <stdint.h>
#include <string.h>

#define VOLUME_CONTROL 1
#define MUTE_CONTROL 2
#define MIXERCONTROL_CONTROLTYPE_MUTE 0x20010002

typedef struct { uint32_t cbStruct, dwDestination, dwSource, dwLineID, fdwLine; uintptr_t dwUser; uint32_t dwComponentType, cChannels, cConnections, cControls; char rest[128]; } MIXERLINE;
typedef struct { uint32_t cbStruct, dwControlID, dwControlType, fdwControl, cMultipleItems; char szShortName[16], szName[64]; int32_t lMinimum, lMaximum, reserved[10]; } MIXERCONTROL;
typedef struct { uint32_t cbStruct, dwLineID, dwControlType, cControls, cbmxctrl; MIXERCONTROL *pamxctrl; } MIXERLINECONTROLS;
typedef struct { uint32_t cbStruct, dwControlID, cChannels; void *hwndOwner; uint32_t cbDetails; int32_t *paDetails; } MIXERCONTROLDETAILS;

static void read_state(int state[2]) {
    FILE *file = fopen("mixer.state", "r");
    state[0] = state[1] = 0;
    if (file) {
        if (fscanf(file, "%d %d", &state[0], &state[1]) != 2) state[1] = 0;
        fclose(file);
    }
}

int mixerOpen(void **mixer, unsigned id, void *callback, void *instance, unsigned flags) {
    *mixer = (void *)1;
    return 0;
}

int mixerClose(void *mixer) { return 0; }

int mixerGetLineInfoA(void *mixer, MIXERLINE *line, unsigned flags) {
    line->dwDestination = 0;
    line->dwLineID = 0;
    line->cChannels = 1;
    line->cControls = 2;
    return 0;
}

int mixerGetLineControlsA(void *mixer, MIXERLINECONTROLS *controls, unsigned flags) {
    MIXERCONTROL *control = controls->pamxctrl;
    int mute = controls->dwControlType == MIXERCONTROL_CONTROLTYPE_MUTE;
    memset(control, 0, sizeof *control);
    strcpy(control->szShortName, mute ? "Mute" : "Volume");
    strcpy(control->szName, control->szShortName);
    control->cbStruct = sizeof *control;
    control->dwControlID = mute ? MUTE_CONTROL : VOLUME_CONTROL;
    control->dwControlType = controls->dwControlType;
    control->lMinimum = 0;
    control->lMaximum = mute ? 1 : 65535;
    return 0;
}

int mixerGetControlDetailsA(void *mixer, MIXERCONTROLDETAILS *details, unsigned flags) {
    int state[2];
    read_state(state);
    *details->paDetails = state[details->dwControlID == MUTE_CONTROL];
    return 0;
}

int mixerSetControlDetails(void *mixer, MIXERCONTROLDETAILS *details, unsigned flags) {
    int state[2];
    read_state(state);
    state[details->dwControlID == MUTE_CONTROL] = *details->paDetails;
    FILE *file = fopen("mixer.state", "w");
    if (!file) return 1;
    fprintf(file, "%d %d\n", state[0], state[1]);
    fclose(file);
    return 0;
}
