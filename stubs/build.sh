#!/usr/bin/env bash
# Builds the stand-ins for SG01ALL.dll and kernel32 as Linux shared libraries (Mono finds
# Lib "SG01ALL.dll" as libSG01ALL.so), names their functions by the ordinals the programs
# bind, and copies them into both programs' output folders.
set -euo pipefail
cd "$(dirname "$0")"
mkdir -p bin
gcc -c -fPIC -O2 -Wall -o bin/SG01ALL.o SG01ALL.c
objcopy --redefine-sym ScanSG='#102' --redefine-sym GetDeviceNumber='#200' \
    --redefine-sym output_ONOFF='#201' --redefine-sym write_freq='#202' \
    --redefine-sym write_pwr='#203' --redefine-sym Store_freq_pwr='#204' bin/SG01ALL.o
gcc -shared -o bin/libSG01ALL.so bin/SG01ALL.o
gcc -shared -fPIC -O2 -Wall -o bin/libkernel32.so kernel32.c
for out in ../001_SG01example2dllVB/src/bin/Debug/net48 ../002_SG01Controlpanel/src/bin/Debug/net48; do
    mkdir -p "$out"
    cp bin/libSG01ALL.so bin/libkernel32.so "$out"
done
