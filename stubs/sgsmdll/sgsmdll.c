/* Stands in for the program's native DLL sgsmdll.dll: sgsimdll(), the sequential Gaussian
   simulation of sgsim.par into sgsim.out, with no progress callback. The simulation is the one
   of the sgsimm.dll stand-in, compiled here once more. */
#define SGS_NO_CALLBACK
#include "../sgsimm/sgsimm.c"
