SELECT "MltpBrnchs" FROM "OADM"
