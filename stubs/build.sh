#!/bin/sh
# Builds the native stand-ins into stubs/bin: the ODBC text driver (registered in the
# odbcinst.ini there, which ODBCSYSINI points at) and the user32/winmm library.
set -e
cd "$(dirname "$0")"
mkdir -p bin
gcc -shared -fPIC -O2 -Wall -fvisibility=hidden -Wl,--no-undefined -o bin/libcapclick_textodbc.so odbc/textdriver.c
sed "s#@DRIVER@#$PWD/bin/libcapclick_textodbc.so#" odbc/odbcinst.ini.in > bin/odbcinst.ini
gcc -shared -fPIC -O2 -Wall -o bin/libcapclick_user32.so native/user32.c -lXtst -lX11 -lpthread
