#!/usr/bin/env bash
# Installs the Debian packages Pedidos needs that the machine lacks: Mono with its SQLite
# provider, a virtual display, sqlite3 (to create the databases), the Liberation fonts (PDF
# reports) and poppler-utils (the tests read the PDFs).
need=""
for p in mono-complete libmono-sqlite4.0-cil xvfb xauth sqlite3 fonts-liberation poppler-utils; do
  dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
