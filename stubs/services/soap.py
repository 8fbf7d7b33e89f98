# Stand-in helpers for the SOAP web services the program calls (SMS gateways, registration/update service):
# reads the SOAP 1.1 document/literal calls of .NET's SoapHttpClientProtocol proxies and writes their answers,
# DataSet and DataTable results as the XML schema + diffgram that the proxies deserialize.
import datetime, http.server, json, threading, urllib.parse
import xml.etree.ElementTree as ET
from xml.sax.saxutils import escape

XS, DIFFGR = 'http://www.w3.org/2001/XMLSchema', 'urn:schemas-microsoft-com:xml-diffgram-v1'
MSDATA = 'urn:schemas-microsoft-com:xml-msdata'


class Fault(Exception):
    """A refusal the service answers with a SOAP fault (the proxy throws SoapException with this text)."""


def local(tag):
    return tag.rsplit('}', 1)[-1]


def value(v):
    if isinstance(v, bool):
        return 'true' if v else 'false'
    if isinstance(v, datetime.datetime):
        return v.isoformat(timespec='seconds')
    return escape(str(v))


def fields(obj):
    """The child elements of a serialized class (e.g. clRegister), in order."""
    return ''.join(f'<{k}>{value(v)}</{k}>' for k, v in obj.items() if v is not None)


def dataset(tables, main=None):
    """Schema + diffgram of a DataSet (tables: [(name, [(column, xs type)], rows)]); main names the table of a
    DataTable result."""
    attr = f' msdata:MainDataTable="{main}"' if main else ''
    schema = ''.join(f'<xs:element name="{t}"><xs:complexType><xs:sequence>' + ''.join(
        f'<xs:element name="{c}" type="xs:{ty}" minOccurs="0"/>' for c, ty in cols) +
        '</xs:sequence></xs:complexType></xs:element>' for t, cols, _ in tables)
    rows = ''.join(f'<{t} diffgr:id="{t}{i + 1}" msdata:rowOrder="{i}">' + ''.join(
        f'<{c}>{value(v)}</{c}>' for (c, _), v in zip(cols, r) if v is not None) + f'</{t}>'
        for t, cols, rs in tables for i, r in enumerate(rs))
    root = 'DocumentElement' if main else 'NewDataSet'
    return (f'<xs:schema id="NewDataSet" xmlns="" xmlns:xs="{XS}" xmlns:msdata="{MSDATA}">'
            f'<xs:element name="NewDataSet" msdata:IsDataSet="true"{attr} msdata:UseCurrentLocale="true">'
            f'<xs:complexType><xs:choice minOccurs="0" maxOccurs="unbounded">{schema}</xs:choice></xs:complexType>'
            f'</xs:element></xs:schema><diffgr:diffgram xmlns:msdata="{MSDATA}" xmlns:diffgr="{DIFFGR}">'
            f'<{root} xmlns="">{rows}</{root}></diffgr:diffgram>')


def read_dataset(elem):
    """The rows of every table of a DataSet parameter, each a list in the order of its schema's columns."""
    cols = {}
    for t in elem.iter(f'{{{XS}}}element'):
        seq = t.find(f'{{{XS}}}complexType/{{{XS}}}sequence')
        if seq is not None:
            cols[t.get('name')] = [c.get('name') for c in seq.findall(f'{{{XS}}}element')]
    gram = elem.find(f'{{{DIFFGR}}}diffgram')
    rows = []
    for r in (list(gram[0]) if gram is not None and len(gram) else []):
        got = {local(c.tag): c.text or '' for c in r}
        rows.append([got.get(c) for c in cols.get(local(r.tag), got)])
    return rows


class Handler(http.server.BaseHTTPRequestHandler):
    """One SOAP service: `ns` is its namespace and `call(op, args)` answers an operation (args: parameter
    name → element); `get`/`rest` answer plain HTTP calls of the service (None: not found)."""
    protocol_version = 'HTTP/1.1'
    ns = ''

    def log_message(self, *a):
        pass

    def answer(self, code, text, ctype='text/xml; charset=utf-8'):
        data = text.encode()
        self.send_response(code)
        self.send_header('Content-Type', ctype)
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def do_GET(self):
        url = urllib.parse.urlsplit(self.path)
        self.plain(url.path, url.query)

    def plain(self, path, query):
        got = self.get(path, dict(urllib.parse.parse_qsl(query)))
        self.answer(404, 'not found', 'text/plain') if got is None else self.answer(200, got, 'text/plain')

    def get(self, path, query):
        return None

    def rest(self, path, body):
        return None

    def do_POST(self):
        body = self.rfile.read(int(self.headers.get('Content-Length') or 0))
        path = urllib.parse.urlsplit(self.path).path
        ctype = self.headers.get('Content-Type') or ''
        if 'form' in ctype:
            return self.plain(path, body.decode())
        if 'json' in ctype:
            try:
                code, got = 200, self.rest(path, json.loads(body or b'{}'))
            except Fault as e:
                code, got = 400, {'isSuccess': False, 'message': str(e)}
            return self.answer(404, 'not found', 'text/plain') if got is None else \
                self.answer(code, json.dumps(got, separators=(',', ':')), 'application/json')
        env = '{http://schemas.xmlsoap.org/soap/envelope/}'
        try:
            op = ET.fromstring(body).find(f'{env}Body')[0]
            name = local(op.tag)
            result = self.call(name, {local(a.tag): a for a in op})
            inner = '' if result is None else f'<{name}Result>{result}</{name}Result>'
            self.answer(200, f'<?xml version="1.0" encoding="utf-8"?><soap:Envelope xmlns:soap="{env[1:-1]}">'
                             f'<soap:Body><{name}Response xmlns="{self.ns}">{inner}</{name}Response></soap:Body>'
                             '</soap:Envelope>')
        except Exception as e:
            code = 'Client' if isinstance(e, Fault) else 'Server'
            self.answer(500, f'<?xml version="1.0" encoding="utf-8"?><soap:Envelope xmlns:soap="{env[1:-1]}">'
                             f'<soap:Body><soap:Fault><faultcode>soap:{code}</faultcode><faultstring>{escape(str(e))}'
                             '</faultstring><detail/></soap:Fault></soap:Body></soap:Envelope>')


def text(args, name, default=''):
    e = args.get(name)
    return default if e is None or e.text is None else e.text


def serve(handler, port, background=False):
    server = http.server.ThreadingHTTPServer(('127.0.0.1', port), handler)
    if background:
        threading.Thread(target=server.serve_forever, daemon=True).start()
    else:
        server.serve_forever()
