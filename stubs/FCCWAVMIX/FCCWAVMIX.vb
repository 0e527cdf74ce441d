' Stand-in for FCCWAVMIX.dll: the program only checks that this file lies beside its exe and never
' calls into it, so the assembly holds no code.
