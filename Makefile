# Build, test and start PCmail under Mono; see README.md.
PACKAGES = mono-runtime mono-devel libmono-system-windows-forms4.0-cil libmono-i18n-cjk4.0-cil \
           libgdiplus xvfb xauth gcc make fonts-ipafont-gothic
STUB = $(CURDIR)/stubs/bin/libkernel32.so
TESTS = tests/bin/Debug/net48
export MONO_IOMAP = all

.PHONY: setup build test start

setup:
	apt-get update
	DEBIAN_FRONTEND=noninteractive apt-get install -y $(PACKAGES)

$(STUB): stubs/kernel32.c
	mkdir -p stubs/bin
	gcc -shared -fPIC -O2 -Wall -o $@ $<

build: $(STUB)
	dotnet build src/PCmail.vbproj

test: $(STUB)
	dotnet build tests/PCmail.Tests.vbproj
	cd $(TESTS) && LD_PRELOAD=$(STUB) mono xunit.console.exe PCmail.Tests.dll -noappdomain

start: build
	cd src/bin/Debug/net48 && LD_PRELOAD=$(STUB) mono PCmail.exe
