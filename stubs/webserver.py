#!/usr/bin/env python3
"""Stand-in for the program's update web server.

Answers the two queries the program sends:
  ?operation=latestVersion&type=2
      the newest version in the data file, as one line of plain text
  ?operation=versionHistory&version=V&language=L&type=2
      an HTML page with the notes of the versions after V in language L
      (English notes when the file has none in L)

The data file (versions.txt beside this script by default) holds one note a
line as version|language|note; lines starting with # are skipped. Versions are
compared as decimal numbers, as the program does.

Usage: python3 webserver.py [--port 8307] [--data versions.txt]
Listens on 127.0.0.1 only.
"""
import argparse
import html
import os
from decimal import Decimal, InvalidOperation
from http.server import BaseHTTPRequestHandler, HTTPServer
from urllib.parse import parse_qs, urlsplit


def load_notes(path):
    notes = []
    with open(path, encoding="utf-8") as f:
        for line in f:
            line = line.strip()
            if not line or line.startswith("#"):
                continue
            version, language, note = line.split("|", 2)
            notes.append((version.strip(), language.strip().lower(), note.strip()))
    return notes


def as_number(version):
    try:
        return Decimal(version)
    except InvalidOperation:
        return Decimal(0)


def latest_version(notes):
    return max((v for v, _, _ in notes), key=as_number, default="0")


def history_page(notes, after, language):
    after = as_number(after)
    language = (language or "en").lower()
    if not any(lang == language for _, lang, _ in notes):
        language = "en"
    newer = sorted({v for v, lang, _ in notes if lang == language and as_number(v) > after},
                   key=as_number, reverse=True)
    parts = ["<html><head><meta charset=\"utf-8\"></head><body>"]
    for version in newer:
        parts.append("<h3>%s</h3><ul>" % html.escape(version))
        parts.extend("<li>%s</li>" % html.escape(n)
                     for v, lang, n in notes if v == version and lang == language)
        parts.append("</ul>")
    parts.append("</body></html>")
    return "".join(parts)


class Handler(BaseHTTPRequestHandler):
    def do_GET(self):
        query = parse_qs(urlsplit(self.path).query)
        operation = query.get("operation", [""])[0]
        notes = load_notes(self.server.data_file)
        if operation == "latestVersion":
            self.reply(latest_version(notes), "text/plain")
        elif operation == "versionHistory":
            self.reply(history_page(notes, query.get("version", ["0"])[0],
                                    query.get("language", ["en"])[0]), "text/html")
        else:
            self.reply("unknown operation", "text/plain", 400)

    def reply(self, text, content_type, status=200):
        body = text.encode("utf-8")
        self.send_response(status)
        self.send_header("Content-Type", content_type + "; charset=utf-8")
        self.send_header("Content-Length", str(len(body)))
        self.end_headers()
        self.wfile.write(body)


def main():
    parser = argparse.ArgumentParser(description="Stand-in for the update web server.")
    parser.add_argument("--port", type=int, default=8307)
    parser.add_argument("--data", default=os.path.join(os.path.dirname(os.path.abspath(__file__)),
                                                       "versions.txt"))
    args = parser.parse_args()
    server = HTTPServer(("127.0.0.1", args.port), Handler)
    server.data_file = args.data
    try:
        server.serve_forever()
    except KeyboardInterrupt:
        pass


if __name__ == "__main__":
    main()
