"""A stand-in for the licence server behind com.jalrevo.ProductRegistration (Reference.vb),
written from its callers. It answers the SOAP 1.1 RegisterFull call on 127.0.0.1 and always
refuses: RegisterFullResult 0, ClientNo 0, days 0 (Registration grants only on 1).
Run: /usr/bin/python3 stubs/licence_server.py [PORT]   (default 8731, the port in app.config)."""
import sys
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer

REFUSAL = b"""<?xml version="1.0" encoding="utf-8"?>
<soap:Envelope xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/"><soap:Body>
<RegisterFullResponse xmlns="http://tempuri.org/"><RegisterFullResult>0</RegisterFullResult>\
<ClientNo>0</ClientNo><days>0</days></RegisterFullResponse></soap:Body></soap:Envelope>"""


class Handler(BaseHTTPRequestHandler):
    protocol_version = "HTTP/1.1"

    def do_POST(self):
        self.rfile.read(int(self.headers.get("Content-Length", 0)))
        ok = (self.path == "/ProductRegistration.asmx"
              and self.headers.get("SOAPAction", "").strip('"') == "http://tempuri.org/RegisterFull")
        body = REFUSAL if ok else b""
        self.send_response(200 if ok else 404)
        self.send_header("Content-Type", "text/xml; charset=utf-8")
        self.send_header("Content-Length", str(len(body)))
        self.end_headers()
        self.wfile.write(body)


if __name__ == "__main__":
    ThreadingHTTPServer(("127.0.0.1", int(sys.argv[1]) if len(sys.argv) > 1 else 8731), Handler).serve_forever()
