#!/usr/bin/env python3
# Stand-in for the SMS/LMS/MMS sending gateway that BELNOZO.OKChart.SMSManager
# (SMSManagerInterface) sends through. It listens on 127.0.0.1 and keeps every message it accepts
# as one JSON line in the store file (number, type, text, reservation time, image size, ...),
# where a run can read it, also as GET /messages.
#
#   python3 stubs/SmsGateway/sms_gateway.py [--port 18095] [--store /tmp/sms-gateway.jsonl]
#
#   GET  /status    "OK": the server-settings check
#   POST /send      form fields (UTF-8, urlencoded): callback, phone, type (SMS|LMS|MMS), message,
#                   reserve ("" = now, or "yyyy-MM-dd HH:mm"), filename, image (base64, MMS only)
#                   answers "<result><code>0</code><message>..</message><msgid>n</msgid></result>";
#                   a code other than 0 means the message was refused and not kept.
#   GET  /messages  the kept messages, one JSON object a line
# Limits (bytes counted as the handsets do, in CP949): SMS 90, LMS and MMS 2000; an MMS needs an
# image; the phone number must be a mobile number (010, 011, 016-019).
import argparse
import base64
import binascii
import json
import re
import sys
import threading
from datetime import datetime
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import parse_qs
from xml.sax.saxutils import escape

LIMITS = {"SMS": 90, "LMS": 2000, "MMS": 2000}
STORE = None
LOCK = threading.Lock()


def check(f):
    phone = re.sub(r"\D", "", f.get("phone", ""))
    kind = f.get("type", "")
    text = f.get("message", "")
    if not re.fullmatch(r"01[016789]\d{7,8}", phone):
        return "E01", "휴대폰 번호가 아닙니다.", None
    if kind not in LIMITS:
        return "E02", "문자 구분이 올바르지 않습니다.", None
    if text == "" and kind != "MMS":
        return "E03", "문자 내용이 없습니다.", None
    if len(text.encode("cp949", errors="replace")) > LIMITS[kind]:
        return "E04", "%s 는 %d 바이트까지 보낼 수 있습니다." % (kind, LIMITS[kind]), None
    reserve = f.get("reserve", "").strip()
    if reserve:
        try:
            datetime.strptime(reserve, "%Y-%m-%d %H:%M")
        except ValueError:
            return "E05", "예약 시간이 올바르지 않습니다.", None
    try:
        image = base64.b64decode(f.get("image", ""), validate=True)
    except binascii.Error:
        return "E06", "이미지가 올바르지 않습니다.", None
    if kind == "MMS" and not image:
        return "E06", "MMS 에 이미지가 없습니다.", None
    if kind != "MMS" and image:
        return "E02", "이미지는 MMS 로만 보낼 수 있습니다.", None
    return "0", "정상", {"phone": phone, "type": kind, "message": text, "reserve": reserve,
                         "callback": f.get("callback", ""), "filename": f.get("filename", ""),
                         "imageSize": len(image)}


class Handler(BaseHTTPRequestHandler):
    def reply(self, body, ctype="text/xml; charset=utf-8"):
        data = body.encode("utf-8")
        self.send_response(200)
        self.send_header("Content-Type", ctype)
        self.send_header("Content-Length", str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def do_GET(self):
        if self.path == "/status":
            self.reply("OK", "text/plain; charset=utf-8")
        elif self.path == "/messages":
            with LOCK, open(STORE, "a+", encoding="utf-8") as f:
                f.seek(0)
                self.reply(f.read(), "application/x-ndjson; charset=utf-8")
        else:
            self.send_error(404)

    def do_POST(self):
        if self.path != "/send":
            self.send_error(404)
            return
        length = int(self.headers.get("Content-Length", "0"))
        form = {k: v[0] for k, v in parse_qs(self.rfile.read(length).decode("utf-8"), keep_blank_values=True).items()}
        code, message, record = check(form)
        msgid = 0
        if record:
            with LOCK, open(STORE, "a+", encoding="utf-8") as f:
                f.seek(0)
                msgid = sum(1 for _ in f) + 1
                record = dict(id=msgid, received=datetime.now().strftime("%Y-%m-%d %H:%M:%S"), **record)
                f.write(json.dumps(record, ensure_ascii=False) + "\n")
        self.reply("<result><code>%s</code><message>%s</message><msgid>%d</msgid></result>"
                   % (code, escape(message), msgid))

    def log_message(self, fmt, *args):
        sys.stderr.write("sms-gateway: %s\n" % (fmt % args))


def main():
    global STORE
    p = argparse.ArgumentParser(description="SMS gateway stand-in")
    p.add_argument("--port", type=int, default=18095)
    p.add_argument("--store", default="/tmp/sms-gateway.jsonl")
    a = p.parse_args()
    STORE = a.store
    server = ThreadingHTTPServer(("127.0.0.1", a.port), Handler)
    print("sms-gateway stand-in on 127.0.0.1:%d, messages kept in %s" % (a.port, STORE), flush=True)
    server.serve_forever()


if __name__ == "__main__":
    main()
