# Stand-in for the SMS gateways that clSMSGateway and frmSMSBulk call: the SMSGATE "SendSMS" SOAP service, the
# Infobip "CalneroSMS2012" SOAP service and the Infobip relay's REST calls (/SMSAPI/...). A small working gateway: it
# keeps each message with its number and id, counts each login's credits down (one a message) from a starting
# balance, and hands back the replies it holds for the numbers.
# Usage: sms.py SMSGATE-port INFOBIP-port. Settings: OBBEREN_SMS_DIR (state.json and replies.txt; default
# ~/.config/Obberen/SMSGateway), OBBEREN_SMS_CREDITS (the starting balance of a login, made on its first use; 100).
# A reply comes in as a line "number<TAB>text" of replies.txt, or through GET or POST /reply?number=…&text=… on
# either port (answers the reply's id).
import datetime, json, os, sys, threading
import soap

DIR = os.environ.get('OBBEREN_SMS_DIR') or os.path.expanduser('~/.config/Obberen/SMSGateway')
CREDITS = int(os.environ.get('OBBEREN_SMS_CREDITS') or 100)
STATE, INBOX = os.path.join(DIR, 'state.json'), os.path.join(DIR, 'replies.txt')
SENT = [('SMSID', 'long'), ('CellNumber', 'string'), ('Message', 'string'), ('CustomerID', 'string'),
        ('SentDate', 'dateTime')]
# clSMSGateway reads the replies by position: 0 id, 2 number, 3 text, 4 customer, 5 original message, 7 received.
REPLIES = [('ReplyID', 'long'), ('SMSID', 'long'), ('CellNumber', 'string'), ('Reply', 'string'),
           ('CustomerID', 'string'), ('Message', 'string'), ('SentDate', 'dateTime'), ('ReceivedDate', 'dateTime')]
lock = threading.RLock()
os.makedirs(DIR, exist_ok=True)
try:
    state = json.load(open(STATE))
except FileNotFoundError:
    state = {'accounts': {}, 'messages': [], 'replies': [], 'last': 0}


def save():
    with open(STATE + '.new', 'w') as f:
        json.dump(state, f, indent=1)
    os.replace(STATE + '.new', STATE)


def now():
    return datetime.datetime.now().replace(microsecond=0).isoformat()


def local(number):
    """A number as the program keeps it: 27821234567 → 0821234567."""
    n = ''.join(c for c in number if c.isdigit())
    return '0' + n[2:] if n.startswith('27') else n


def account(login, password):
    a = state['accounts'].setdefault(login, {'password': password, 'credits': CREDITS})
    if a['password'] != password:
        raise soap.Fault('Username / Password failure.')
    return a


def add_reply(number, text):
    state['last'] += 1
    state['replies'].append({'id': state['last'], 'number': number.strip(), 'text': text, 'received': now()})
    save()
    return state['last']


def take_inbox():
    """Moves the replies written into replies.txt into the state."""
    try:
        os.replace(INBOX, INBOX + '.taken')
    except FileNotFoundError:
        return
    for line in open(INBOX + '.taken', encoding='utf-8').read().splitlines():
        number, _, text = line.replace('\t', ' ', 1).partition(' ')
        if number:
            add_reply(number, text.strip())
    os.remove(INBOX + '.taken')


def send(gateway, login, password, items):
    """Keeps the messages [(number, text, customer)] and takes one credit each; answers their ids."""
    a = account(login, password)
    if not items:
        raise soap.Fault('No messages to send.')
    if a['credits'] < len(items):
        raise soap.Fault(f"Not enough credits: {a['credits']} left, {len(items)} needed.")
    ids = []
    for number, text, customer in items:
        state['last'] += 1
        ids.append(state['last'])
        state['messages'].append({'id': state['last'], 'gateway': gateway, 'login': login, 'number': number,
                                  'text': text, 'customer': customer or '', 'sent': now()})
    a['credits'] -= len(items)
    save()
    return ids


def sent(login, password):
    account(login, password)
    rows = [[m['id'], m['number'], m['text'], m['customer'], datetime.datetime.fromisoformat(m['sent'])]
            for m in state['messages'] if m['login'] == login]
    return soap.dataset([('Sent', SENT, rows)])


def replies(login, password, after):
    """The replies after id `after`, each with the last message of this login to its number before it."""
    account(login, password)
    rows = []
    for r in state['replies']:
        if r['id'] <= after:
            continue
        orig = next((m for m in reversed(state['messages']) if m['login'] == login and m['id'] < r['id']
                     and local(m['number']) == local(r['number'])), None)
        rows.append([r['id'], orig and orig['id'] or 0, r['number'], r['text'], orig and orig['customer'] or '',
                     orig and orig['text'] or '', orig and datetime.datetime.fromisoformat(orig['sent']),
                     datetime.datetime.fromisoformat(r['received'])])
    return soap.dataset([('Replies', REPLIES, rows)])


class Gateway(soap.Handler):
    """The replies call both ports share."""

    def get(self, path, query):
        with lock:
            if path.endswith('/reply') and query.get('number'):
                return str(add_reply(query['number'], query.get('text', '')))
            return None


class SendSMS(Gateway):
    """SMSGATE.SendSMS (SMSPortal): credits, single and bulk sends, sent list and replies."""
    ns = 'http://smsgate.example/'

    def call(self, op, a):
        with lock:
            take_inbox()
            user, pwd = soap.text(a, 'UserName'), soap.text(a, 'Password')
            if op == 'CheckCredits':
                try:
                    return str(account(user, pwd)['credits'])
                except soap.Fault as e:
                    return str(e)
            if op == 'SingleSMS':
                return send('SMSGATE', user, pwd, [(soap.text(a, 'CellNumber'), soap.text(a, 'Message'), '')])[0]
            if op == 'BulkSMS':
                rows = soap.read_dataset(a['SMSDetails']) if 'SMSDetails' in a else []
                return send('SMSGATE', user, pwd, [(r + ['', '', ''])[:3] for r in rows if r and r[0]])[0]
            if op == 'SentDataset':
                return sent(user, pwd)
            if op == 'RepliesDataset':
                return replies(user, pwd, int(soap.text(a, 'LastReplyID', '0')))
            raise soap.Fault(f'Unknown operation {op}.')


class Infobip(Gateway):
    """Infobip: the CalneroSMS2012 SOAP service (sent list) and the relay's REST calls, where the login is the
    base URL and the password the API key."""
    ns = 'http://tempuri.org/'

    def call(self, op, a):
        with lock:
            if op == 'SentDataset':
                return sent(soap.text(a, 'UserName'), soap.text(a, 'Password'))
            raise soap.Fault(f'Unknown operation {op}.')

    def get(self, path, query):
        if path.endswith('/ping'):
            return json.dumps({'isSuccess': True, 'message': 'running'}, separators=(',', ':'))
        return super().get(path, query)

    def rest(self, path, b):
        with lock:
            take_inbox()
            login, key = b.get('BaseUrl') or '', b.get('APIKey') or ''
            if path.endswith('/account/balance'):
                return {'balance': account(login, key)['credits'], 'currency': 'ZAR'}
            numbers = [b.get('Destination')] if path.endswith('/sms/single') else \
                b.get('Destinations') or [] if path.endswith('/sms/bulk') else None
            if numbers is None:
                return None
            ids = send('Infobip', login, key, [(n, b.get('Message') or '', '') for n in numbers if n])
            return {'isSuccess': True, 'message': ','.join(map(str, ids))}


if __name__ == '__main__':
    soap.serve(Infobip, int(sys.argv[2]), background=True)
    soap.serve(SendSMS, int(sys.argv[1]))
