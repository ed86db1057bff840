/* Stand-in for the kernel32.dll calls the programs make without a guard (SetThreadExecutionState).
 * It answers as Windows does: the previous execution state is returned and the new one kept.
 * Mapped from "Kernel32.DLL" with <dllmap> in the program's .exe.config. */

#define ES_CONTINUOUS 0x80000000u

static unsigned int execution_state = ES_CONTINUOUS;

unsigned int SetThreadExecutionState(unsigned int state)
{
    unsigned int previous = execution_state;
    if (state & ES_CONTINUOUS)
        execution_state = state;
    return previous;
}
