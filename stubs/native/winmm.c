/* Stand-in for winmm's sndPlaySoundA: there is no sound device here, so it plays nothing
   and returns FALSE (not played). */
int sndPlaySoundA(const char *sound, unsigned int flags)
{
    (void)sound;
    (void)flags;
    return 0;
}
