# Builds the rdxparser stand-in, the program and its tests; `make test` runs the tests, `make run`
# starts the program as its users start it.
CONFIG = Debug
APP = src/bin/$(CONFIG)/net48
TESTS = tests/bin/$(CONFIG)/net48
STUB = stubs/rdxparser/librdxparser.so
HELP = src/help/ZenvodorFunc_en.chm src/help/ZenvodorFunc_sp.chm
XUNIT = $(HOME)/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe
export LD_LIBRARY_PATH := $(CURDIR)/stubs/rdxparser:$(LD_LIBRARY_PATH)

.PHONY: all build test run clean

all: build

$(STUB): stubs/rdxparser/rdxparser.c
	gcc -std=gnu11 -Wall -O2 -shared -fPIC -o $@ $< -lgsl -lgslcblas -lm -lpthread

src/help/%.chm: src/help/%.hhp src/help/%.html
	cd src/help && chmcmd $*.hhp

# The help files go beside the program, and beside its copy that the tests load.
build: $(STUB) $(HELP)
	dotnet build tests/Evaludump.Tests.vbproj -c $(CONFIG) -nologo -v q
	cp $(HELP) $(APP)/
	cp $(HELP) $(TESTS)/

# Exit ends the process with End: a summary line is required, so a test that ends it early fails.
test: build
	xvfb-run -a mono $(XUNIT) $(TESTS)/Evaludump.Tests.dll -parallel none -noshadow | tee $(TESTS)/result.txt
	grep -q "Errors: 0, Failed: 0" $(TESTS)/result.txt

run: build
	MONO_HELP_VIEWER=xchm mono $(APP)/Evaludump.exe

clean:
	rm -rf src/bin src/obj tests/bin tests/obj $(STUB) $(HELP)
